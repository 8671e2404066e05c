' Exports rows from a database query or an Xceed grid in the format selected by
' export_options.delim: fixed-width text, delimited text, HTML, XML, SQL insert statements, or an
' Excel worksheet written through Office automation or the Syncfusion XlsIO engine. In "W" mode
' the rows go into the sqlline string instead of a file. Control moves from option setup and
' target resolution (placeholder names, DL repository copies, numbered file names) to opening the
' stream or workbook, then start text and column headers, then a row loop fed by q.FetchOne or the
' grid's sorted rows, then closing tags, end text, Excel formatting and saving, and finally
' cleanup at export_done. Module-level state is shared with other exports in the session,
' including export_options, the words/words_count buffers, the xa/xw automation objects,
' outseq/outnumrows, abort and lobfileseq. Errors jump through On Error labels that fall into
' write_file_done, so partial output is still closed and the status message is returned.
Imports System.IO
Imports System.Text
Imports Syncfusion.XlsIO
Imports Xceed.Grid
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module ModExport

    ' =====================================================================================================
    '  Produce data file export
    ' =====================================================================================================
    Function get_data_file(ByRef db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByVal querycols As Collection, _
                    ByRef procok As Boolean, ByRef numrows As Integer, ByRef s As ToolStripStatusLabel, ByRef ca As Button, _
                    ByRef smode As String, ByRef sqlline As String, ByRef query_caption As String, _
                    ByRef tablename As String, Optional ByRef xg As Xceed.Grid.GridControl = Nothing, _
                    Optional ByVal abortbutton As ToolStripButton = Nothing) As String
        ' ========================================================================================================================
        Dim qtotal As Boolean
        Dim clock_step As System.TimeSpan
        Dim xlopen As Boolean
        ' From here a runtime error jumps to write_file_err, which records the failure and falls
        ' through to write_file_done so streams and workbooks still get closed. The handler is
        ' swapped to open_file_err while the text file is opened and set to Resume Next around
        ' Excel start-up and the final formatting.
        On Error GoTo write_file_err
        Dim arr_rows As Short = 0
        Dim colflag As Boolean = False
        Dim sext, sfile As String
        Dim lob_subdir As String = ""
        Dim lob_path As String = ""
        Dim fdelim As String
        Dim iline As Integer
        Dim stringdelim As Boolean = False
        Dim from_grid As Boolean = False
        Dim conv_char As Boolean = False
        Dim coltypes() As String
        Dim row_array_pos As Short = 0
        Dim row_array(1, 1) As String
        Dim colval As String = ""
        Dim grptr As AQTDBGroup = Nothing
        Dim date_fmt As String
        Dim dtd As Boolean = False
        Dim using_lob_files As Boolean = False
        Dim table_closed As Boolean = False
        Dim ok As Boolean
        Dim xl_style As IStyle
        Dim coltype As Short = 0
        ' Timing accumulators in seconds are only filled when dbug is set and are reported in the
        ' closing trace. endt is also used for the rows/sec figure in the result message.
        Dim start1, fetct, formatrowt, writet, doeventst, elapsed1, endt, tt As Single
        Dim enc As Encoding
        ' Progress marker set at each phase and reported by the generic error handler as "pos=",
        ' so a failure can be placed in the flow. Values 90-97 and 131-163 mark Excel sub-steps.
        Dim laststep As Short = 0
        Dim excel_engine As ExcelEngine = Nothing
        Dim xl_fmt() As String
        Dim blobs_as_files As Boolean = False
        Dim logfile_stream As StreamWriter = Nothing
        Dim last_error_msg As String = ""
        Dim newhlink As Boolean = False
        Dim sextra As String = ""
        Dim collen() As Integer
        Dim hyplinkname As String = ""
        Dim has_status_bar As Boolean = False
        Dim batch_names As Boolean = False
        Dim autosized As Boolean = False
        Dim has_excel As Boolean = False
        Dim hyplink As IHyperLink
        Dim last_transaction_number As Integer = 0
        Dim hcolname As String = ""
        Dim insert_terminator As String = ""
        Dim parmno As Short = 0
        Dim insert_tabname As String = ""
        Dim x1 As Integer
        Dim qcol As Integer = 0
        Dim cells As Object
        Dim acolprec As Integer = 0
        Dim ilobdir As String = ""
        Dim maxrows As Integer = 0
        Dim lastcolpos As Integer = 0
        Dim currentcol As Integer = 0
        Dim procname As String = "get_data_file"
        Dim ignore_errors As Boolean = False
        Dim fn1 As String = ""
        Dim pageno As Integer = 0
        Dim ncols_expected As Integer
        Dim catch_error As Short = 0
        Dim existing_file1 As Boolean = False
        Dim tempstr1 As String = ""
        Dim ctlcline As String = ""
        Dim colpos As Integer = 0
        Dim colinfo As aqtdbinterface.aqtcolinfo
        Dim seqno As Short = 0
        Dim used_range As IRange = Nothing
        Dim coll_exp As New Collection()
        Dim emsg As String = ""
        Dim procmode2 As Short = 0
        Dim right_trim As Boolean = False
        Dim clock_begin As System.TimeSpan
        Dim engine As String = ""
        Dim sorted_rows As Xceed.Grid.Collections.ReadOnlyDataRowList = Nothing
        Dim sfieldname As String = ""
        Dim tdata(1) As String
        Dim tempstr2 As String = ""
        Dim dbe_version As String = ""
        Dim totals_row As ValueRow = Nothing
        Dim has_comma_format As Boolean = False
        Dim has_column_header As Boolean = False
        Dim xl_app As IApplication = Nothing
        Dim xl_native As Boolean
        Dim header_row As Integer = 0
        Dim xl_opened As Boolean = False
        Dim writefile As Boolean = False
        Dim xdown As Integer = 0
        Dim xrowno As Integer = 0
        Dim sheetname_actual As String = ""
        Dim startc As Integer = 0
        Dim xstart_row As Integer = 0
        Dim xmlformat As Short = 0
        Dim destws As Excel.Worksheet = Nothing
        Dim destws2 As IWorksheet = Nothing
        Dim destws3 As IWorksheet = Nothing
        Dim workbook As IWorkbook = Nothing
        Dim ctlflen As Short = 0
        Dim newdir As String
        Dim docheck_dl_file_exists As Boolean
        Dim sheet_created As Boolean
        Dim s1 As String
        Dim tempname As String
        Dim new_ws As Excel.Worksheet
        Dim xl_fmtname As String
        Dim xvalue As Object
        Dim q_rval As Short
        Dim i1 As Integer
        Dim totalcols As Integer
        Dim rangeformatted As IRange
        Dim oldclipboard As String
        Dim totals_range As IRange
        Dim xt3 As String
        Dim qualfile_path As String
        Dim clock_end, tp As System.TimeSpan
        Dim dtt As Date

        ' Used only to turn grid date values into text for non-Excel formats; fetched rows arrive
        ' already formatted from FetchOne.
        date_fmt = opt.date_format(db)
        ' Every per-column array below is sized from this count, and columns are addressed
        ' 1..ncols_expected everywhere in the function.
        ncols_expected = querycols.Count
        xl_native = export_options.xl_native_export
        fdelim = load_delim_decode(export_options.delim)
        ' A batch export has no dialog to supply a target, so an empty filename stops here before
        ' anything is opened.
        If batchmode Then
            If export_options.filename = "" Then
                get_data_file = "Must specify an export file with '--aqt export' command"
                Exit Function
            End If
        End If
        ' Fast mode hands the whole export to get_data_file_fast and returns its message. None of
        ' the code below runs in that case, including cursor, button and cleanup handling.
        If export_options.fastmode Then
            get_data_file = get_data_file_fast(db, q, procok, numrows, ncols_expected, s, ca, smode, _
                    sqlline, query_caption, tablename, abortbutton)
            Exit Function
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        catch_error = 0
        export_result = ""
        right_trim = opt.right_trim(db)
        ' True = comma is the decimal separator
        has_comma_format = Microsoft.VisualBasic.Compatibility.VB6.Format(1.2, "") = "1,2"
        ' Number of rows to write to file
        maxrows = export_options.maxrows
        ' Unless regtype is "X" or "R", the row limit is capped. For example, 0 (no limit) or 200
        ' both become 50, while 30 stays 30.
        If regtype <> "X" And regtype <> "R" Then
            If maxrows > 50 Or maxrows = 0 Then maxrows = 50
        End If
        ' SQL-window output ignores the export limit and uses the per-database maxrows option
        ' instead, bypassing the cap above.
        If smode = "W" Then maxrows = opt.maxrows(db)
        ' The fast-mode Excel buffer is dimensioned 0..arr_rows, so a value of 9 means blocks of
        ' 10 rows are written to the sheet at once.
        arr_rows = 9
        writet = 0
        doeventst = 0
        start1 = 0
        formatrowt = 0
        clock_begin = Now.TimeOfDay
        If dbug Then
            clock_step = clock_begin
        End If
        ' The status label is optional; every later write to s.Text is guarded by this flag.
        has_status_bar = Not s Is Nothing
        laststep = 0

        ' ---- For blob fields
        blobs_as_files = export_options.show_blobs_as_files And export_options.delim <> " "
        ' Blob columns are bound to files only for non-fixed formats. lob_path (the export file's
        ' directory plus lob_subdir) is built whenever the option is on, because grid blobs are
        ' copied there in any format.
        If export_options.show_blobs_as_files Then
            lob_subdir = export_options.lob_subdir
            lob_path = file_dir(export_options.filename) & lob_subdir
        End If
        from_grid = Not xg Is Nothing
        using_lob_files = opt.maxcol(db) = 32000
        table_closed = False
        ' This text prefixes the status bar progress messages shown at the first row and then
        ' every 100 rows.
        If from_grid Then
            last_error_msg = "Reading grid..."
        Else
            last_error_msg = "Fetching data..."
        End If
        If db IsNot Nothing Then grptr = db.db_group
        If dbug Then
            mod_trace("get_data_file", db.ToString, export_options.delim, export_options.filename, numrows.ToString, sfieldname, from_grid.ToString, "", "")
        End If

        ' ==========================================================================================================================================
        ' Open output file for writing
        ' ==========================================================================================================================================
        laststep = 1
        ' For insert output, a "go" (case-insensitive) or "/" terminator is moved onto its own
        ' line by prefixing a line break, while other terminators such as ";" stay at the end of
        ' each statement's last line.
        If export_options.delim = "I" Then
            insert_terminator = export_options.insert_stmt_delim
            If StrComp(export_options.insert_stmt_delim, "go", CompareMethod.Text) = 0 Or _
                        export_options.insert_stmt_delim = "/" Then
                insert_terminator = vbCrLf + insert_terminator
            End If
        End If
        laststep = 2
        lastcolpos = export_options.insert_maxlen - 3
        If export_options.insert_maxlen = 0 Then
            lastcolpos = 10000
        End If
        procok = True
        sheetname_actual = ""
        startc = 1
        last_transaction_number = 0
        pageno = 0
        ' A text stream is opened only when smode starts with "F" and the target is not Excel. In
        ' "W" mode and Excel mode logfile_stream stays Nothing, so the text-writing branches must
        ' not run for those.
        has_column_header = Left(smode, 1) = "F" And Not (export_options.delim = "X")
        ' Delimited formats (anything other than Excel, XML, insert, HTML or fixed width) get
        ' character scrubbing. Each character in coll_exp is later replaced by a space in
        ' character and binary columns; for example, with remdel and a '"' delimiter, a"b becomes
        ' a b.
        If InStr("XMIH ", export_options.delim) = 0 Then
            If export_options.remdel Then
                coll_exp.Add(export_options.stringdelimval)
            End If
            If export_options.remlf Then
                coll_exp.Add(vbCr)
                coll_exp.Add(vbLf)
            End If
            conv_char = True
        Else
            conv_char = False
        End If
        ' NUL replacement applies to every format, so coll_exp can be non-empty even when
        ' conv_char is False.
        If export_options.replace_x00 Then
            coll_exp.Add(Chr(0))
        End If
        ' XML export turns off the query's binary binding option and right trimming before any
        ' rows are fetched.
        If export_options.delim = "M" Then
            If Not q Is Nothing Then
                If Not q.Options Is Nothing Then
                    q.Options.optbin = 0
                End If
            End If
            right_trim = False
        End If
        ' The engine name and version from the table name feed placeholder substitution in the
        ' file name, insert table name, sheet name and lob prefix.
        split_tabname(db, tablename, engine, dbe_version, False, "", "")
        sextra = export_replace_parms(export_options.filename, engine, dbe_version)
        insert_tabname = export_replace_parms(export_options.insert_tabname, engine, dbe_version)
        sfieldname = export_replace_parms(export_options.sheetname, engine, dbe_version)
        ilobdir = export_replace_parms(export_options.lob_prefix, engine, dbe_version)
        ' Recorded before any renaming so the automation Excel path knows whether to open the file
        ' or create a new workbook.
        existing_file1 = fileexists(sextra, True)
        export_options.Is_DL_Export = False
        ' When the DL interface is on and the target is a repository name, the export writes to a
        ' local file mapped from it and uploads that file at export_done. Only appends and Excel
        ' exports download the existing repository copy first, so that they extend it rather than
        ' replace it.
        If opt.DLEnableInterface.value Then
            If IsDLFile(sextra) Then
                If export_options.DLinfo Is Nothing Then
                    export_options.DLinfo = New DLdata
                End If
                export_options.DLinfo.DLFileName = sextra
                sextra = DLGetLocalFile(sextra)
                If export_options.append Or export_options.delim = "X" Then
                    docheck_dl_file_exists = DLFileExists(export_options.DLinfo.DLFileName, errmsg)
                    If errmsg <> "" Then
                        get_data_file = "Error checking Document Locator file " & errmsg
                        Exit Function
                    End If
                    If docheck_dl_file_exists Then
                        ' Get the file locally from repository
                        sextra = DLGetFileFromRepository(export_options.DLinfo.DLFileName, errmsg, False)
                        If errmsg <> "" Then
                            get_data_file = "Error fetching Document Locator file " & errmsg
                            Exit Function
                        End If
                    End If
                End If
                ' Create the local path if needed to write the export file to
                newdir = file_dir(sextra)
                ' The local mapped path may not exist yet, so its directory is created before any
                ' stream or workbook tries to write there.
                Create_Dir_If_Doesnt_Exist(newdir)
                existing_file1 = fileexists(sextra, True)
                export_options.Is_DL_Export = True
            Else
                ' With DLExportMustUse set, any target that is not a repository file is refused
                ' before anything is written.
                If opt.DLExportMustUse.value Then
                    get_data_file = "You must export to a Document Locator file"
                    Exit Function
                End If
            End If
        End If

        ' For text formats with newfile set, an existing target is not touched; numbered names are
        ' tried instead. For base "report" and extension "csv" the candidates are report_0001.csv,
        ' report_0002.csv and so on, stopping at the first free one or after 1000 tries.
        If export_options.newfile And export_options.delim <> "X" Then
            ' Change the file name to create a new file each time
            If fileexists(sextra, True) Then
                sfile = file_name(sextra)
                sext = file_ext(sextra)
                last_transaction_number = 1
                Do
                    sextra = sfile & "_" & _
                        Format(last_transaction_number, "0000") & "." & _
                        sext
                    If Not fileexists(sextra, True) Then Exit Do
                    last_transaction_number = last_transaction_number + 1
                Loop While last_transaction_number <= 1000
            End If
        End If
        ' newhlink means "add to the existing output". It is set by the append option, or when
        ' this is not the first export of the session and it targets the same file as the previous
        ' one. It selects append mode for text and continues after the last used row in Excel.
        newhlink = export_options.append
        ' outseq is a session-wide count of exports; it also decides at write_file_done whether
        ' outnumrows is reset or accumulated.
        outseq = outseq + 1 ' We count the output query in the session
        If outseq > 1 Then
            If sextra = export_options.filename_actual Then
                newhlink = True
            End If
        End If
        ' Stored so the next export in the session can detect that it targets the same file.
        export_options.filename_actual = sextra

        ' Indexes 1..ncols_expected hold per-column data, and collen also needs index
        ' ncols_expected+1 for the end position of the last fixed-width column.
        ReDim collen(ncols_expected + 1)
        ReDim coltypes(ncols_expected + 1)
        ReDim xl_fmt(ncols_expected + 1)

        ' String quoting applies only to file output and never to fixed-width files, where the
        ' column positions already separate values.
        If Left(smode, 1) = "F" Then
            stringdelim = export_options.stringdelim
            If export_options.delim = " " Then stringdelim = False
        Else
            stringdelim = False
        End If
        If has_column_header Then
            ' Failures while opening the stream go to open_file_err, which reports the file name,
            ' instead of the generic handler.
            On Error GoTo open_file_err
            enc = Nothing
            ' When appending, the encoding of the existing file is reused so new lines match the
            ' old ones. A new file is deleted first and written as Unicode or 8-bit according to
            ' write_as_unicode.
            If newhlink Then
                enc = get_file_encoding(sextra, False)
            Else
                DeleteFile(sextra)
            End If
            If Not newhlink Or enc Is Nothing Then
                If export_options.write_as_unicode Then
                    enc = Encoding.Unicode
                Else
                    enc = enc_8bit_Ascii
                End If
            End If
            ' The second argument selects append mode, so a new file starts empty and an appended
            ' one keeps its content.
            logfile_stream = My.Computer.FileSystem.OpenTextFileWriter(sextra, newhlink, enc)
            On Error GoTo write_file_err
        End If
        ' =============================================================
        '  Open control file if required for fixed field load file
        ' =============================================================
        laststep = 3
        ' For fixed-width exports a companion control file lists each column's name, type, start,
        ' length and end. The first argument opens it through a legacy VB file number that is
        ' closed in export_done.
        If export_options.gen_ctl_file And export_options.delim = " " Then
            ctlflen = FreeFile()
            FileOpen(ctlflen, export_options.ctlfile_name, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        End If
        ' =====================================================================================================
        '  Create new Excel worksheet in the workbook and add columns
        ' =====================================================================================================
        If export_options.delim = "X" Then
            ' Errors while starting Excel are ignored here; failure is detected through emsg
            ' returned by get_excel_application instead.
            On Error Resume Next
            xrowno = 0
            xa = Nothing
            laststep = 90
            If xl_native Then
                s1 = "Starting Native Excel export..."
            Else
                s1 = "Starting Excel..."
            End If
            If has_status_bar Then s.Text = s1
            If dbug Then
                mod_trace(procname, s1, "", "", "", "", "", "", "")
            End If
            emsg = ""
            ' Native export needs no running Excel; only the automation path starts or attaches to
            ' an application and makes it visible.
            If xl_native Then
                xa = Nothing
            Else
                xa = get_excel_application(emsg, xlopen)
                If emsg <> "" Then
                    err_msg(emsg)
                    ' Changing the shared delim disables every Excel branch for the rest of this
                    ' call, including the formatting and save block at write_file_done.
                    export_options.delim = "?" ' Disable the export to Excel
                    procok = False
                    GoTo write_file_done
                End If
                If dbug Then
                    mod_trace(procname, "Started Excel", "", "", "", "", "", "", "")
                End If
                ' xlalreadyopen records that Excel was already running on the first use in the
                ' session; xlfirsttime is cleared afterwards so this is checked only once.
                If xlfirsttime And xlopen Then
                    xlalreadyopen = True
                End If
                If Not xa Is Nothing Then
                    xa.Visible = True
                End If
            End If
            ' The culture change is undone in export_done, guarded by has_excel, so any path that
            ' reaches this line restores it.
            CultureSet()
            has_excel = True
            xlfirsttime = False
            laststep = 91

            '  Find the file name we are writing and look for it in the currently open workbooks
            If Not xl_native Then
                ' The module-level workbook xw is reused across exports. If it points at a
                ' different file it is closed, and otherwise an already open workbook with the
                ' same full path is adopted so Excel does not open it twice.
                If Not xw Is Nothing Then
                    If StrComp(xw.FullName, sextra, CompareMethod.Text) <> 0 Then
                        ' Close the old workbook if its open
                        If dbug Then
                            mod_trace(procname, "Closing Excel file", xw.FullName, "", "", "", "", "", "")
                        End If
                        xw.Close()
                        xw = Nothing
                    End If
                End If
                laststep = 92
                If xw Is Nothing Then  ' Look for it in the workbooks
                    For Each wb1 As Excel.Workbook In xa.Workbooks
                        If StrComp(wb1.FullName, sextra, CompareMethod.Text) = 0 Then
                            If dbug Then
                                mod_trace(procname, "Linking to open excel workbook", sextra, "", "", "", "", "", "")
                            End If
                            xw = wb1
                            Exit For
                        End If
                    Next wb1
                Else
                    If dbug Then mod_trace(procname, "Excel workbook already open", "", "", "", "", "", "", "")
                End If
            End If

            laststep = 93
            ' Open the required workbook
            On Error GoTo write_file_err
            sheet_created = False
            ' Native export builds a workbook in memory with XlsIO: an existing file is opened,
            ' otherwise a one-sheet workbook is created. The first sheet is renamed to the target
            ' sheet name and saved at once, so the file exists before any rows are written.
            If xl_native Then
                excel_engine = New ExcelEngine
                xl_app = excel_engine.Excel
                xl_set_application_type(xl_app, export_options.xl_native_filetype)
                If fileexists(sextra, True) Then
                    workbook = xl_app.Workbooks.Open(sextra)
                Else
                    workbook = xl_app.Workbooks.Create(1)
                    ' Rename to source table
                    If sfieldname <> "" Then
                        workbook.TabSheets(0).Name = sfieldname
                        destws2 = workbook.TabSheets(0)
                        sheet_created = True
                    End If
                    workbook.SaveAs(sextra)
                End If
            Else
                If xw Is Nothing Then
                    If existing_file1 Then    ' Open it here
                        If dbug Then
                            mod_trace(procname, "Opening excel file", sextra, "", "", "", "", "", "")
                        End If
                        xw = xa.Workbooks.Open(sextra)
                    Else  ' Open a new workbook file to be created when it is saved
                        If dbug Then
                            mod_trace(procname, "Creating new excel file", sextra, "", "", "", "", "", "")
                        End If
                        ' A new automation workbook is saved immediately so later Save calls have
                        ' a path; an .xml target is saved with an explicit file format argument.
                        xw = xa.Workbooks.Add()
                        If LCase(file_ext(sextra)) = "xml" Then
                            xw.SaveAs(sextra, 46L)
                        Else
                            xw.SaveAs(sextra)
                        End If
                        destws = xa.ActiveSheet
                    End If
                End If
            End If

            xl_opened = True
            laststep = 94

            ' At this point we have a workbook open for writing, so now we need to look for the required worksheet
            new_ws = Nothing
            ' From here destws2 (native) or destws (automation) must end up pointing at the sheet
            ' that receives the rows.
            If xl_native Then
                If workbook Is Nothing Then
                    emsg = "Wookbook is nothing"
                    GoTo export_done
                End If
                ' A sheet created above under the target name is treated as new, so it skips the
                ' protection, numbering and overwrite checks that apply to a pre-existing sheet.
                If xl_sheet_exists(workbook, sfieldname) And Not sheet_created Then
                    ' Sheet already exists
                    destws2 = workbook.Worksheets(sfieldname)
                    If dbug Then
                        mod_trace(procname, "Excel worksheet already present", sfieldname, "", "", "", "", "", "")
                    End If
                    ' A protected sheet can only be written when a password is given and the
                    ' option to open with it is set; otherwise control goes to the protected-sheet
                    ' message.
                    If Not export_options.newfile And destws2.ProtectContents Then
                        If export_options.worksheet_password <> "" And export_options.open_with_worksheet_password Then
                            destws2.Unprotect(export_options.worksheet_password)
                        Else
                            GoTo write_file_ws_protected_err  ' Worksheet is protected and cannot be changed
                        End If
                    End If
                    ' With newfile, numbered sheet names are tried until one is free. If "Sales"
                    ' and "Sales_0001" exist, sfieldname becomes "Sales_0002" and tempname
                    ' "Sales_0001". Clearing destws2 makes the code below create the new sheet.
                    If export_options.newfile Then
                        sfile = sfieldname
                        tempname = sfieldname
                        last_transaction_number = 1
                        Do
                            sfieldname = sfile & "_" & Format(last_transaction_number, "0000")
                            If xl_sheet_exists(workbook, sfieldname) Then
                                tempname = sfieldname
                            Else
                                Exit Do
                            End If
                            last_transaction_number = last_transaction_number + 1
                        Loop While last_transaction_number <= 10000
                        destws3 = workbook.Worksheets(tempname)
                        destws2 = Nothing
                    Else
                        ' When appending, writing continues after the current last row, since
                        ' xrowno is incremented before every write.
                        If newhlink Then ' If appending to file, then determine last row position on the worksheet
                            xrowno = destws2.Rows.Length
                        Else
                            ' Without append or overwrite an existing sheet is never modified; the
                            ' export ends with a message instead.
                            If export_options.overwrite Then
                                destws2.Clear()
                            Else
                                emsg = "Excel Worksheet " & sfieldname & " already exists. Specify APPEND or REPLACE"
                                procok = False
                                GoTo write_file_done
                            End If
                        End If
                    End If
                End If
            Else
                ' The automation branch follows the same rules as the native one, using Excel's
                ' last-cell lookup to find the used extent.
                If xl_sheet_exists(xw, sfieldname) Then
                    ' Sheet already exists
                    destws = xw.Sheets(sfieldname)
                    If dbug Then
                        mod_trace(procname, "Excel worksheet already present", sfieldname, "", "", "", "", "", "")
                    End If
                    If Not export_options.newfile And destws.ProtectContents Then
                        If export_options.worksheet_password <> "" And export_options.open_with_worksheet_password Then
                            destws.Unprotect(export_options.worksheet_password)
                        Else
                            GoTo write_file_ws_protected_err  ' Worksheet is protected and cannot be changed
                        End If
                    End If
                    If export_options.newfile Then
                        sfile = sfieldname
                        tempname = sfieldname
                        last_transaction_number = 1
                        Do
                            sfieldname = sfile & "_" & Format(last_transaction_number, "0000")
                            If xl_sheet_exists(xw, sfieldname) Then
                                tempname = sfieldname
                            Else
                                Exit Do
                            End If
                            last_transaction_number = last_transaction_number + 1
                        Loop While last_transaction_number <= 10000
                        new_ws = xw.Sheets(tempname)
                        destws = Nothing
                    Else
                        If newhlink Then  ' If appending to Worksheet, then determine last row position on the worksheet
                            xrowno = destws.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Row
                        Else
                            If export_options.overwrite Then
                                ' Overwrite clears only the block from A1 to the last used cell,
                                ' which removes values and formatting in the used area.
                                cells = destws.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell)
                                destws.Range(destws.Cells(1, 1), destws.Cells(cells.row, cells.column)).Clear()
                            Else
                                emsg = "Excel Worksheet " & sfieldname & " already exists. Specify APPEND or REPLACE"
                                If batchmode Then err_msg(emsg)
                                procok = False
                                GoTo write_file_done
                            End If
                        End If
                    End If
                End If
            End If

            laststep = 95
            If xl_native Then
                ' An unnamed target gets a default sheet from XlsIO; a named one is created under
                ' that name.
                If destws2 Is Nothing Then
                    If dbug Then
                        mod_trace(procname, "Creating new Excel worksheet", sfieldname, "", "", "", "", "", "")
                    End If
                    If sfieldname = "" Then
                        destws2 = workbook.Worksheets.Create()
                    Else
                        destws2 = workbook.Worksheets.Create(sfieldname)
                    End If
                End If
                ' Renaming also applies to a sheet adopted above when its name differs from the
                ' requested one.
                If sfieldname <> "" And sfieldname <> destws2.Name Then
                    destws2.Name = sfieldname
                End If
                sheetname_actual = destws2.Name  ' Save the last written worksheet name
                writefile = True
                laststep = 96
                ' A numbered new sheet is moved to the last position so numbered sheets appear in
                ' creation order.
                If export_options.newfile And Not destws2 Is Nothing Then destws2.Move(workbook.Worksheets.Count - 1)
            Else
                ' Here we have a Excel Worksheet in memory, but it is not saved
                If destws Is Nothing Then
                    destws = xw.Sheets.Add()
                    If dbug Then
                        mod_trace(procname, "Creating new Excel worksheet", destws.Name, "", "", "", "", "", "")
                    End If
                End If
                If sfieldname <> "" And sfieldname <> destws.Name Then
                    destws.Name = sfieldname
                End If
                sheetname_actual = destws.Name  ' Save the last written worksheet name
                writefile = True
                laststep = 96
                If export_options.newfile And Not destws Is Nothing Then destws.Move(Type.Missing, destws)
            End If
            ' The actual sheet name is published through export_options and also appears in the
            ' final message.
            export_options.sheetname_actual = sheetname_actual
            ' A start cell shifts the output. For example, startrow 5 and startcol 3 give xrowno 4
            ' and startc 3, so one start-text line lands in C5, the header in C6 and the first
            ' data row in C7.
            If export_options.startfrom Then
                If export_options.startrow > 0 Then
                    xrowno = export_options.startrow - 1
                End If
                If export_options.startcol > 0 Then
                    startc = export_options.startcol
                End If
            End If
            ' First row after the start position; later formatting ranges run from here to the
            ' last written row.
            xstart_row = xrowno + 1

            If dbug Then
                mod_trace(procname, "Start row,col=" & xrowno & "," & startc, "", "", "", "", "", "", "")
            End If
            laststep = 97
        End If
        If export_options.delim = "H" Then
            ' The HTML header returns a line count, but the row counter is reset to 0 before
            ' fetching begins.
            last_transaction_number = get_data_file_htmlheader(logfile_stream, export_replace_parms(output_html_options.title, engine, dbe_version))
        End If

        ' Dump out the start text first (if any)
        If export_options.start_text <> "" And export_options.delim <> "I" _
        And export_options.delim <> "M" And smode <> "W" Then
            ' Start text is not written for insert, XML or SQL-window output.
            tempstr2 = export_options.start_text
            ' For HTML each "<cr>" becomes "<br>" first, so the split below finds no separator and
            ' the text stays one line.
            If export_options.delim = "H" Then
                tempstr2 = Replace(tempstr2, "<cr>", "<br>", 1, -1, CompareMethod.Binary)
            End If
            ' Splits on "<cr>" into the shared words array, up to 100 parts; x1 receives the part
            ' count.
            x1 = splitup_line_simple(tempstr2, "<cr>", 100, words, True, False, False, False, "", False, False, False)
            For qcol = 1 To x1
                ' Placeholders are expanded with 0 here, whereas the end text receives the number
                ' of rows written.
                words(qcol) = export_replace_text(words(qcol), 0)
                last_transaction_number = last_transaction_number + 1
                If export_options.delim = "X" Then
                    xrowno = xrowno + 1
                    If xl_native Then
                        destws2.Range(xrowno, startc).Text = Trim(words(qcol))
                    Else
                        destws.Cells(xrowno, startc) = Trim(words(qcol))
                    End If
                Else
                    logfile_stream.WriteLine(words(qcol))
                End If
            Next qcol
        End If
        laststep = 4

        ' ================================================================================================================
        '  Now setup the column types AND positions for fixed field file
        ' ================================================================================================================
        colpos = 1
        qcol = 0
        ' The fixed-width header line starts as 4096 spaces so values can be placed at absolute
        ' positions with Mid; it is widened below if the columns need more room.
        If export_options.delim = " " Then
            tempstr1 = New String(" "c, 4096)
            ' The control file header uses fixed positions 1, 35, 50, 60 and 70 in an 80-character
            ' line, matching the per-column lines written in the column loop.
            If export_options.gen_ctl_file Then
                ctlcline = New String(" "c, 80)
                Mid(ctlcline, 1) = "COLUMN"
                Mid(ctlcline, 35) = "TYPE"
                Mid(ctlcline, 50) = "START"
                Mid(ctlcline, 60) = "LENGTH"
                Mid(ctlcline, 70) = "END"
                PrintLine(ctlflen, ctlcline)
                ctlcline = New String(" "c, 80)
            End If
        Else
            tempstr1 = ""
        End If

        laststep = 5
        ' Fixed-width positions are 1-based, so the first column always starts at position 1.
        collen(1) = 1

        If xrowno < 0 Then xrowno = 0
        ' The header row sits one row below any start offset and start text. With xrowno 5 and
        ' headers on, header_row is 6, and Excel header formatting later targets that row.
        If export_options.inc_colheaders Then xrowno = xrowno + 1
        header_row = xrowno
        ' User-supplied headers replace the query column names when given: comma-separated,
        ' brackets removed, and taken from words up to words_count as filled by the split.
        If Len(export_options.colheaders) > 0 And export_options.delim <> "I" Then
            splitup_line_simple(export_options.colheaders, ",", 1000, words, True, False, True, True, "", False, False, False)
            For last_transaction_number = 1 To words_count
                words(last_transaction_number) = removebrak(words(last_transaction_number))
            Next
        Else
            ' Otherwise the query's column names become the header words; words is a shared module
            ' array that is overwritten again for insert output.
            For last_transaction_number = 1 To ncols_expected
                colinfo = querycols(last_transaction_number)
                words(last_transaction_number) = colinfo.colname
            Next
        End If

        laststep = 6
        ' Header names are quoted with the string delimiter only for delimited formats, and only
        ' when both column inclusion and string delimiting are enabled.
        If conv_char And export_options.insert_inc_cols And export_options.stringdelim Then
            For last_transaction_number = 1 To ncols_expected
                words(last_transaction_number) = enquote(words(last_transaction_number), export_options.delim, export_options.stringdelimval, """")
            Next
        End If
        ' The column list for insert statements comes from the formatted query column names joined
        ' with ", ", unless a fixed list is configured.
        If export_options.delim = "I" And export_options.insert_inc_cols Then
            If export_options.insert_colname = "" Then
                hcolname = ""
                For last_transaction_number = 1 To ncols_expected
                    colinfo = querycols(last_transaction_number)
                    hcolname = concat(hcolname, format_col_name(db, colinfo.colname, False, False), ", ")
                Next
            Else
                hcolname = export_options.insert_colname
            End If
        End If
        ' The fast-mode buffer is rows 0..arr_rows by columns 0..ncols_expected-1. row_array_pos
        ' starts at -1 and is incremented when a row's first column is stored.
        If export_options.delim = "X" And export_options.xl_fastmode Then
            ReDim row_array(arr_rows, ncols_expected - 1)
            row_array_pos = -1
            init_data_array(row_array)
        End If
        iline = 0
        ' For each column in the configured query
        For x1 = 1 To ncols_expected
            ' Each pass sets the column type letter and Excel number format, extends the
            ' fixed-width or delimited header, writes the HTML, control file and Excel header
            ' cells, and decides whether the column is bound to lob files.
            colinfo = querycols(x1)
            colval = words(x1)
            ' The type letter (such as C, N, D, T, S, B) chosen here steers quoting, number
            ' conversion and Excel formatting in the row loop.
            coltypes(x1) = col_type2(colinfo.coltype)
            ' Create mapping from the column type (N,C,T etc.) to the Excel number format
            Select Case coltypes(x1)
                Case "C"
                    xl_fmt(x1) = "@"
                Case "D"
                    xl_fmt(x1) = opt.date_format(db)
                Case "T"
                    ' VB time formats use "nn" for minutes, while Excel number formats use "mm",
                    ' so the token is swapped.
                    xl_fmt(x1) = Replace(opt.time_format(db), "nn", "mm")
                Case "S"
                    xl_fmt(x1) = opt.date_format(db)
                Case Else
                    xl_fmt(x1) = "General"
            End Select

            If export_options.delim = " " Then
                ' The width starts from the column precision, with 2 added for numbers, or for
                ' strings when quoting is on.
                acolprec = colinfo.colprec
                ' Allow for quotes on export lines if specified
                If coltypes(x1) = "N" Then
                    acolprec = acolprec + 2
                ElseIf coltypes(x1) = "C" And stringdelim Then
                    acolprec = acolprec + 2
                End If
                ' Size the column to the maximum size of its contents (up to 10000)
                acolprec = maxl(acolprec, Len(export_options.outnull))
                ' The width is raised to fit the null text, clamped to the maximum column size,
                ' and raised again for the header. For example, precision 10 quoted is 12, and a
                ' 13-character header makes it 13.
                acolprec = minL(acolprec, opt.maxcol(db))
                ' Include the column headers in the width calcs
                If export_options.inc_colheaders Then
                    acolprec = maxl(acolprec, Len(colval))
                End If
                If acolprec > 10000 Then acolprec = 10000
                ' The next column starts after this one plus an optional blank. Width 13 with
                ' include_blank gives collen(2) = 1 + 13 + 1 = 15.
                collen(x1 + 1) = collen(x1) + acolprec + IIf(export_options.include_blank, 1, 0)
                ' The buffer is padded when a column reaches past its end, because the Mid
                ' statement cannot lengthen a string.
                If collen(x1 + 1) > Len(tempstr1) Then tempstr1 = tempstr1 & Space(collen(x1 + 1) - Len(tempstr1))
                Mid(tempstr1, collen(x1)) = colval
                ' After the loop this holds the end position of the last column, and each data row
                ' buffer is created with that many spaces.
                currentcol = collen(x1) + acolprec - 1

                If export_options.gen_ctl_file Then
                    Mid(ctlcline, 1) = Left(colval, 34)
                    ' Control line fields are the name cut to 34 characters, the formatted type
                    ' cut to 14, then start, length and end. The example above gives 1, 13 and
                    ' 15-1-1 = 13.
                    Mid(ctlcline, 35) = Left(format_col_type(col_type(grptr, colinfo.coltype, False), colinfo.colprec, colinfo.colscale), 14)
                    Mid(ctlcline, 50) = collen(x1)
                    Mid(ctlcline, 60) = acolprec
                    Mid(ctlcline, 70) = collen(x1 + 1) - 1 - _
                               IIf(export_options.include_blank, 1, 0)
                    ' Write control file output line and clear string buffer for next control line
                    PrintLine(ctlflen, Trim(ctlcline))
                    ctlcline = New String(" "c, 80)
                End If
            Else
                ' Delimited headers are joined with the decoded delimiter and each name is
                ' right-trimmed.
                If x1 > 1 Then
                    tempstr1 = tempstr1 + fdelim
                End If
                tempstr1 = tempstr1 & RTrim(colval)
            End If
            ' HTML headers are written as one th line per column straight away; tempstr1 is reused
            ' as a scratch line here.
            If export_options.delim = "H" And has_column_header And export_options.inc_colheaders Then
                tempstr1 = "<th>" + Trim(colval) + "</th>"
                logfile_stream.WriteLine(tempstr1)
            End If
            If export_options.delim = "X" Then
                If export_options.inc_colheaders Then
                    If xl_native Then
                        destws2.Range(xrowno, startc + x1 - 1).Value = Trim(colval)
                        ' Each native column gets a reusable named style carrying the data font
                        ' and its number format, applied as the column default.
                        xl_fmtname = "aqt" + CStr(x1)
                        If workbook.Styles.Contains(xl_fmtname) Then
                            xl_style = workbook.Styles(xl_fmtname)
                        Else
                            xl_style = workbook.Styles.Add(xl_fmtname)
                        End If
                        xl_style.Font.FontName = opt.dbadata_fontname.value
                        xl_style.Font.Size = opt.dbadata_fontsize.value
                        xl_style.NumberFormat = xl_fmt(x1)
                        destws2.SetDefaultColumnStyle(startc + x1 - 1, xl_style)
                    Else
                        destws.Cells(xrowno, startc + x1 - 1) = Trim(colval)
                    End If
                End If
            End If
            ' Lob detection differs by target: XML tests for blob types only. For db.aqt_type "M",
            ' the raw column type is tested first and then the type name, as the existing note
            ' explains.
            If blobs_as_files Then
                If export_options.delim = "M" Then
                    colflag = isblobtype(colinfo.coltype)
                Else
                    If db.aqt_type = "M" Then
                        ' The underlying column on MySQL always seems to be 'TEXT' even if BLOB etc.
                        colflag = islobtype(colinfo.coltype)
                        If Not colflag Then
                            colflag = islobtype(db, col_type(grptr, colinfo.coltype, False), colinfo.colprec)
                        End If
                    Else
                        colflag = islobtype(db, col_type(grptr, colinfo.coltype, False), colinfo.colprec)
                    End If
                End If

                If colflag Then
                    ' A lob column is bound so FetchOne writes its content to a file and returns a
                    ' marker instead of the data.
                    If Not q Is Nothing Then q.SetColBindToFile(x1)
                    If Not batch_names Then
                        ' Done once per export: lobfileseq wraps from 99 back to 1, and the lob
                        ' directory is created before the first fetch writes into it.
                        lobfileseq = lobfileseq + 1
                        If lobfileseq = 100 Then lobfileseq = 1
                        batch_names = True
                        If lob_path <> "" Then Create_Dir_If_Doesnt_Exist(lob_path)
                    End If
                End If
            End If
        Next x1
        laststep = 7
        ' Add a close tag for table header line
        If export_options.delim = "H" And has_column_header And export_options.inc_colheaders Then
            ' The tr close line is counted in the shared line counter, which is reset to 0 before
            ' fetching.
            tempstr1 = "</tr>"
            logfile_stream.WriteLine(tempstr1)
            last_transaction_number = last_transaction_number + 1
        End If

        ' Fixed-width and delimited headers are written as one line with trailing spaces removed;
        ' in SQL-window mode there is no stream, but the line counter still advances.
        If export_options.inc_colheaders And (export_options.delim = " " Or conv_char) Then
            If Not logfile_stream Is Nothing Then
                logfile_stream.WriteLine(tempstr1.TrimEnd())
            End If
            last_transaction_number = last_transaction_number + 1
        End If

        If smode = "W" Then
            sqlline = ""
        End If
        laststep = 8
        If export_options.delim = "M" Then
            ' Column names become XML attribute names, so they are escaped first. A DTD file is
            ' generated only when both the option and a DTD file name are set.
            For last_transaction_number = 1 To ncols_expected
                words(last_transaction_number) = replace_xml_attribute(words(last_transaction_number))
            Next
            dtd = export_options.xml_gen_dtd And Not export_options.xml_dtd_filename = ""
            query_caption = replace_xml_attribute(query_caption)
            ' Any value other than "xmldataset" selects format 1, with one element per row and
            ' columns as attributes; format 2 writes row/value elements.
            Select Case LCase(export_options.xml_format)
                Case "xmldataset"
                    xmlformat = 2
                Case Else  ' Default to the aqt format.
                    xmlformat = 1
            End Select
            last_transaction_number = get_data_file_xmlheader(logfile_stream, query_caption, dtd, xmlformat, ncols_expected)
            If dtd Then
                get_data_file_gendtd(xmlformat, ncols_expected, query_caption, querycols)
            End If
        End If
        ' =================================================================================================
        '  Generate insert header if needed
        ' =================================================================================================
        If export_options.delim = "I" Then
            ' The insert header is split at the last comma at or before insert_maxlen. "Insert
            ' into T (a, b, c) values(" with maxlen 20 gives words(1) = "Insert into T (a, b," and
            ' words(2) = " c) values(".
            tempstr1 = "Insert into " + insert_tabname
            If export_options.insert_inc_cols Then
                tempstr1 = tempstr1 + " (" + hcolname + ")"
            End If
            tempstr1 = tempstr1 & " values("
            ' Split the statement header across lines
            words_count = 0
            colpos = 0
            If export_options.insert_maxlen > 0 Then colpos = InStrRev(tempstr1, ",", export_options.insert_maxlen, CompareMethod.Binary)
            Do Until Len(tempstr1) < export_options.insert_maxlen Or colpos = 0
                words_count = words_count + 1
                words(words_count) = Left(tempstr1, colpos)
                tempstr1 = Mid(tempstr1, colpos + 1)
                colpos = InStrRev(tempstr1, ",", export_options.insert_maxlen, CompareMethod.Binary)
            Loop
            words_count = words_count + 1
            words(words_count) = tempstr1
        End If

        ' First sheet row for fast-mode blocks, directly below the header row or start position.
        xdown = xrowno + 1
        ' ===========================================================
        '   Fetch and write the data rows
        ' ===========================================================
        last_transaction_number = 0
        laststep = 9
        If dbug Then 'For timing info
            clock_end = Now.TimeOfDay
            tp = clock_end.Subtract(clock_step)
            start1 = tp.TotalSeconds
            clock_step = Now.TimeOfDay
        End If
        ' tdata receives one fetched row per FetchOne call and is indexed 1..ncols_expected; after
        ' the loop it still holds the last row for last_query_results.
        If ncols_expected > 0 Then
            ReDim tdata(ncols_expected)
        End If
        ' The cancel controls carry the query key in Tag while the export runs and are cleared
        ' again in export_done.
        If Not ca Is Nothing Then
            ca.Enabled = True
            If Not q Is Nothing Then
                ca.Tag = q.GetKey()
            End If
        End If
        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = True
            If Not q Is Nothing Then
                abortbutton.Tag = q.GetKey()
            End If
        End If

        If from_grid Then
            ' Grid export walks the rows in on-screen sort order. procmode2 1 means no rows, so
            ' the loop below is skipped.
            sorted_rows = xg.GetSortedDataRows(True)
            procmode2 = 0
            If CType(xg.DataRows, Xceed.Utils.Collections.ListBase).Count = 0 Then procmode2 = 1
        Else
            ' FetchOne returns a status: 0 means a row was read, and the loop stops on any other
            ' value. After the loop only 0 and 100 count as a normal end.
            procmode2 = q.FetchOne(tdata, opt.maxcol(db), Nothing, Not export_options.user_defined_dates, False, blobs_as_files, _
                    using_lob_files, False, right_trim, lob_path, export_options.lob_filetype, ilobdir, opt.ebcdic.value, False)
        End If
        laststep = 10

        If dbug Then
            clock_end = Now.TimeOfDay
            tp = clock_end.Subtract(clock_step)
            fetct = tp.TotalSeconds
        End If

        ' Rows are processed until the source is exhausted or the limit is reached; pageno counts
        ' rows actually written, so hidden grid rows do not use up the limit.
        Do While procmode2 = 0 And (pageno < maxrows Or maxrows = 0)
            ' last_transaction_number counts every row read, including skipped ones. qcol counts
            ' rows since the last progress update.
            last_transaction_number = last_transaction_number + 1
            colpos = 1
            qcol = qcol + 1
            If dbug Then
                clock_step = Now.TimeOfDay
            End If
            If from_grid Then
                ' Rows hidden in the grid are skipped via next_row, except on the totals pass
                ' where totals_row is already set.
                If totals_row Is Nothing Then
                    If Not sorted_rows(last_transaction_number - 1).Visible Then
                        GoTo next_row
                    End If
                End If
            End If

            ' xrowno is the sheet row for this record and is advanced before any value is written.
            xrowno = xrowno + 1
            parmno = 0
            laststep = 11
            If export_options.delim = "H" Then
                tempstr1 = "<tr>"
                logfile_stream.WriteLine(tempstr1)
            End If
            If export_options.delim = "M" Then
                Select Case xmlformat
                    Case 1
                        tempstr1 = "<" + query_caption
                        logfile_stream.WriteLine(tempstr1)
                    Case 2
                        tempstr1 = "<row>"
                        logfile_stream.WriteLine(tempstr1)
                End Select
            End If
            pageno = pageno + 1
            If export_options.delim = " " Then
                ' Fixed-width rows start as spaces up to the end of the last column, so short or
                ' null values leave their positions blank.
                tempstr1 = New String(" "c, currentcol)
            Else
                tempstr1 = ""
            End If
            ' For insert output, every header piece except the last is written as its own line
            ' before each row, and the last piece begins the values line.
            If export_options.delim = "I" Then
                ' We need to write the sql statement
                For colpos = 1 To words_count - 1
                    logfile_stream.WriteLine(words(colpos))
                Next
                tempstr1 = words(words_count)
            End If
            laststep = 12
            For x1 = 1 To ncols_expected
                colinfo = querycols(x1)

                If from_grid Then
                    ' Grid column x1-1 is taken by displayable index: the loop stops past the
                    ' displayable count and skips hidden columns.
                    If Not (x1 - 1 < xg.Columns.DisplayableColumnCount) Then
                        Exit For
                    End If
                    If Not xg.Columns.GetColumnAtDisplayableIndex(x1 - 1).Visible Then
                        Continue For
                    End If
                    ' The totals pass reads the same column positions from the grid's total row
                    ' instead of a data row.
                    If totals_row Is Nothing Then
                        xvalue = CType(sorted_rows(last_transaction_number - 1), CellRow).Cells(xg.Columns.GetColumnAtDisplayableIndex(x1 - 1).Index).Value
                    Else
                        xvalue = CType(totals_row, CellRow).Cells(xg.Columns.GetColumnAtDisplayableIndex(x1 - 1).Index).Value
                    End If
                    If xvalue Is Nothing Then
                        colval = xvalue
                    Else
                        colval = xvalue
                        ' Grid dates are turned into text with date_fmt for non-Excel targets,
                        ' while Excel receives the raw value.
                        If coltypes(x1) = "D" Then
                            If IsDate(xvalue) Then
                                If export_options.delim <> "X" Then
                                    dtt = xvalue
                                    colval = dtt.ToString(date_fmt)
                                End If
                            End If
                        End If
                    End If
                    ' A grid blob held as a temporary file marker is copied into lob_path with the
                    ' lob file type. Mid(...,10) strips the 9-character "<aqtfile>" marker, and
                    ' the value becomes the marked full path or just the file name.
                    If isaqtfile(colval) And export_options.show_blobs_as_files Then
                        ' Export Blob to file
                        tempstr2 = Mid(colval, 10)
                        fn1 = lob_path & "\" & file_fname(tempstr2) & "." & export_options.lob_filetype
                        CopyFile(tempstr2, fn1, False)
                        colval = "<aqtfile>" & fn1
                        If Not export_options.lob_use_qualified_filenames Then
                            colval = file_fname(tempstr2) & "." & export_options.lob_filetype
                        End If
                    End If
                Else
                    ' Fetched numbers use "." and are shown with "," under a comma-decimal locale;
                    ' insert and Excel output convert them back below.
                    colval = tdata(x1)
                    ' Decimal point replaced by comma where comma is the decimal separator
                    If has_comma_format And Not colval Is Nothing Then
                        If coltypes(x1) = "N" Then
                            If InStr(colval, ".") > 0 Then
                                colval = Replace(colval, ".", ",")
                            End If
                        End If
                    End If
                End If

                ok = False
                ' Write blanks instead for null columns in text output files.
                If colval Is Nothing And export_options.export_nulls_as_space Then
                    If coltypes(x1) = "C" Then
                        colval = " "
                        ok = True
                    End If
                End If

                ' Remaining nulls take the configured null text; for HTML an empty null text
                ' becomes a non-breaking space so the cell keeps its shape.
                If colval Is Nothing Then
                    colval = export_options.outnull
                    If export_options.delim = "H" And colval = "" Then
                        colval = "&nbsp;"
                    End If
                Else
                    coltype = colinfo.coltype
                    ' Scrubbing replaces every listed character with a space, and only in
                    ' character and binary columns.
                    If (coltypes(x1) = "C" Or coltypes(x1) = "B") And coll_exp.Count > 0 Then
                        For Each xec As String In coll_exp
                            If InStr(colval, xec) > 0 Then
                                colval = Replace(colval, xec, " ")
                            End If
                        Next
                    End If
                    Select Case export_options.delim
                        Case "H" 'HTML
                            If isaqtfile(colval) Then
                                hyplinkname = Mid(colval, 10)
                                hyplinkname = file_fname(hyplinkname)
                                colval = "<A HREF=" + Chr(34) + lob_subdir + "\" + hyplinkname + Chr(34) + ">" _
                                + hyplinkname + "</A>"
                            Else
                                If Left(colval, 7) = "http://" Then
                                    colval = "<A HREF=" + Chr(34) + colval + Chr(34) + ">" _
                                    + colval + "</A>"
                                Else
                                    colval = replace_html_chars(colval)
                                End If
                            End If

                        Case "M" 'XML
                            ' XML binary data is Base64 encoded, read from the lob file when files
                            ' are not kept; lob markers kept as files become the bare file path.
                            ' Text is escaped, with format 2 passed to the escaping.
                            If isaqtfile(colval) Then
                                colval = Mid(colval, 10)
                                If Not export_options.show_blobs_as_files And coltypes(x1) = "B" Then
                                    tempstr2 = read_file(colval, 0, False, True, False, True, True, "")
                                    colval = Base64Encode(tempstr2)
                                End If
                            Else
                                If coltypes(x1) = "B" Then
                                    colval = Base64Encode(colval)
                                Else
                                    colval = replace_xml_chars(colval, xmlformat = 2)
                                End If
                            End If
                        Case "I" ' Insert statement
                            ' A lob value in an insert is written as a numbered parameter line
                            ' before the statement, and its place in the values list becomes "?".
                            If isaqtfile(colval) Then
                                ' Treat as a parameter and output to the file
                                parmno = parmno + 1
                                colval = parm_text(parmno, colval, "", "")
                                logfile_stream.WriteLine(colval)
                                colval = "?"
                            Else
                                ' Right trimming is skipped when the value is the single space
                                ' substituted for a null.
                                If right_trim And Not ok Then
                                    colval = RTrim(colval)
                                End If
                                colval = format_literal(db, colval, coltype, 0, False, True, False)
                                ' For db.aqt_type "O" with insert_todate, date column type 11
                                ' values are wrapped in conversion calls: a precision of 19 gives
                                ' the date form, any other precision the timestamp form.
                                If coltype = 11 And export_options.insert_todate And db.aqt_type = "O" Then
                                    ' If Oracle DB then we need to convert the date to the specific format
                                    If colinfo.colprec = 19 Then
                                        colval = ODBCCode.format_date_todate(db, colval, False)
                                    Else
                                        colval = ODBCCode.format_date_totimestamp(db, colval, False, False)
                                    End If
                                End If
                                ' Insert literals use "." as the decimal separator regardless of
                                ' the locale conversion done after fetching.
                                If coltypes(x1) = "N" Then
                                    colval = Replace(colval, ",", ".")
                                End If
                            End If
                        Case "X" ' For Excel...
                            ' For Excel output the data is written directly to the worksheet below.
                        Case Else 'Others..
                            ' For other text formats, fetched character and date values are cut to
                            ' maxcol and quoted, numbers stay as fetched, and binary values go
                            ' through format_value. From a grid everything except character
                            ' columns goes through format_value.
                            colflag = True
                            If Not from_grid Then
                                If Not coltypes(x1) = "B" And Not coltypes(x1) = "N" Then
                                    colval = Left(colval, opt.maxcol(db))
                                    If stringdelim Then
                                        colval = export_options.stringdelimval & colval & export_options.stringdelimval
                                    End If
                                    colflag = False
                                Else
                                    If coltypes(x1) = "N" Then
                                        colflag = False
                                    End If
                                End If
                            End If
                            If colflag Then
                                If coltypes(x1) = "C" Then
                                    colval = Left(colval, opt.maxcol(db))
                                    If stringdelim Then
                                        colval = export_options.stringdelimval & colval & export_options.stringdelimval
                                    End If
                                Else
                                    If Not q Is Nothing Then
                                        q_rval = q.Options.optbin
                                    Else
                                        q_rval = 0 ' Not bind to binary
                                    End If
                                    colval = format_value(db, colval, coltype, Len(colval), False, q_rval, stringdelim, opt.maxcol(db), right_trim)
                                End If
                            End If

                            ' Blob file names are written instead of the data
                            If isaqtfile(colval) And export_options.show_blobs_as_files Then
                                ' Lob markers become the lob file path, or lob_subdir plus the
                                ' file name when qualified file names are off.
                                colval = Mid(colval, 10)
                                If Not export_options.lob_use_qualified_filenames Then
                                    colval = lob_subdir & "\" & file_fname(colval)
                                End If
                            End If
                    End Select
                End If

                If export_options.delim = "I" Then
                    ' Values are wrapped before a line would exceed insert_maxlen. With a
                    ' 15-character line and a 5-character value, 15 + 5 + 1 = 21 > 20, so the line
                    ' is written and the value starts a new one.
                    If export_options.insert_maxlen > 0 And Len(tempstr1 & RTrim(colval)) + 1 > export_options.insert_maxlen Then
                        logfile_stream.WriteLine(tempstr1)
                        tempstr1 = ""
                    End If
                    If x1 > 1 Then tempstr1 = tempstr1 & ", "
                    tempstr1 = tempstr1 & RTrim(colval)
                Else
                    ' Only one branch applies: HTML/XML Unicode conversion, placement at the
                    ' column position for fixed width, or appending with the delimiter for
                    ' delimited text.
                    If (export_options.delim = "H" Or export_options.delim = "M") And opt.do_unicode.value Then ' Convert chars to HTML Unicode values
                        colval = format_html_unicode(colval)
                    ElseIf export_options.delim = " " Then
                        Mid(tempstr1, collen(x1)) = colval
                    Else
                        If x1 > 1 Then tempstr1 = tempstr1 + fdelim
                        tempstr1 = tempstr1 + colval
                    End If
                End If
                If export_options.delim = "H" Then
                    ' HTML cells alternate between oddrows and evenrows classes by written-row
                    ' parity, so hidden grid rows do not break the striping.
                    If pageno Mod 2 = 1 Then
                        tempstr1 = "<td class=oddrows>" & RTrim(colval) & "</td>"
                    Else
                        tempstr1 = "<td class=evenrows>" & RTrim(colval) & "</td>"
                    End If
                    logfile_stream.WriteLine(tempstr1)
                End If
                If export_options.delim = "M" Then
                    Select Case xmlformat
                        Case 1
                            ' XML format 1 omits null columns entirely. A value that already
                            ' starts with "<" is written unquoted, and spaces in column names
                            ' become underscores.
                            If Not colval Is Nothing Then
                                If Left(colval, 1) = "<" Then
                                    ' Already got < > chars so don't need to quote it...
                                    tempstr1 = Replace(words(x1), " ", "_") & "=" & colval
                                Else
                                    tempstr1 = Replace(words(x1), " ", "_") & "=" & Chr(34) & colval & Chr(34)
                                End If
                                logfile_stream.WriteLine(tempstr1)
                            End If
                        Case 2
                            If colval Is Nothing Then
                                tempstr1 = "<null/>"
                            Else
                                tempstr1 = "<value>" & colval & "</value>"
                            End If
                            logfile_stream.WriteLine(tempstr1)
                    End Select
                End If

                If export_options.delim = "X" Then
                    ' ----- Export to Excel here -----------------------------
                    If right_trim Then
                        colval = RTrim(colval)
                    End If
                    ' Fast mode only works with Excel automation
                    If export_options.xl_fastmode And Not xl_native Then
                        If x1 = 1 Then
                            row_array_pos += 1
                        End If
                        If has_comma_format And coltypes(x1) = "N" Then
                            colval = Replace(colval, ",", ".")
                        End If
                        row_array(row_array_pos, x1 - 1) = colval
                    Else
                        ' Insert a hyperlink if its a full http url in the string.
                        If Left(colval, 7) = "http://" Then
                            If xl_native Then
                                hyplink = destws2.HyperLinks.Add(destws2.Range(xrowno, startc + x1 - 1))
                                hyplink.Type = ExcelHyperLinkType.File
                                hyplink.Address = colval
                            Else
                                destws.Hyperlinks.Add(destws.Cells(xrowno, startc + x1 - 1), colval)
                            End If
                        Else
                            ' Lob markers become file hyperlinks showing only the file name; the
                            ' address comes from format_html_filename.
                            If isaqtfile(colval) Then
                                hyplinkname = Mid(colval, 10)
                                colval = format_html_filename(hyplinkname)
                                hyplinkname = file_fname(hyplinkname)

                                If xl_native Then
                                    hyplink = destws2.HyperLinks.Add(destws2.Range(xrowno, startc + x1 - 1))
                                    hyplink.Type = ExcelHyperLinkType.File
                                    hyplink.Address = colval
                                    hyplink.TextToDisplay = hyplinkname
                                Else
                                    destws.Hyperlinks.Add(destws.Cells(xrowno, startc + x1 - 1), colval, "", "", hyplinkname)
                                End If
                            Else
                                ' Convert numbers here from local to English format for Excel
                                If coltypes(x1) = "N" Then
                                    colval = Replace(colval, ",", ".")
                                End If
                                If colval Is Nothing Then
                                    colval = ""
                                End If
                                If xl_native Then
                                    ' Native text columns are written as text. Columns whose
                                    ' format contains "yyyy" get a converted date where the value
                                    ' parses as one, plus the number format; all other values are
                                    ' assigned directly.
                                    If xl_fmt(x1) = "@" Then
                                        destws2.Range(xrowno, startc + x1 - 1).Text = colval
                                    ElseIf xl_fmt(x1).ToLower().Contains("yyyy") Then
                                        ' Keep values that are not dates (e.g. time values) as they are
                                        If Not IsDate(colval) Then
                                            destws2.Range(xrowno, startc + x1 - 1).Value = colval
                                        Else
                                            destws2.Range(xrowno, startc + x1 - 1).Value = CStr(CDate(colval))
                                        End If
                                        destws2.Range(xrowno, startc + x1 - 1).NumberFormat = xl_fmt(x1)
                                    Else
                                        destws2.Range(xrowno, startc + x1 - 1).Value = colval
                                    End If
                                Else
                                    ' The automation path sets the format before the value so
                                    ' Excel interprets the value in that format.
                                    destws.Cells(xrowno, startc + x1 - 1).NumberFormat = xl_fmt(x1)
                                    destws.Cells(xrowno, startc + x1 - 1) = colval
                                End If
                            End If
                        End If
                    End If
                End If
            Next x1
            laststep = 13
            If dbug Then
                clock_end = Now.TimeOfDay
                tp = clock_end.Subtract(clock_step)
                formatrowt = formatrowt + tp.TotalSeconds
                clock_step = Now.TimeOfDay
            End If

            ' ADD A CLOSE TAG
            Select Case export_options.delim
                Case "H"
                    tempstr1 = "</tr>"
                    logfile_stream.WriteLine(tempstr1)
                Case "M"
                    Select Case xmlformat
                        Case 1
                            tempstr1 = "/>"
                        Case 2
                            tempstr1 = "</row>"
                    End Select
                    logfile_stream.WriteLine(tempstr1)
                Case "I"
                    ' Each insert statement is closed with ")" and the terminator; a "go" or "/"
                    ' terminator appears on its own line.
                    tempstr1 = tempstr1 & ")" & insert_terminator
                    logfile_stream.WriteLine(tempstr1)
                Case "X"
                    ' A native sheet is autofitted once after 1000 rows; autosized prevents the
                    ' final autofit from running again.
                    If Not destws2 Is Nothing And last_transaction_number >= 1000 And Not autosized Then
                        For i1 = 1 To destws2.Columns.Length
                            destws2.AutofitColumn(i1)
                        Next
                        autosized = True
                    End If
                    ' When the buffer's last row is filled, the 10-row block goes to rows
                    ' xdown..xdown+9 in one range assignment, cell extras are applied, and xdown
                    ' moves down by 10. The native branch is empty because only automation fills
                    ' the buffer.
                    If export_options.xl_fastmode And row_array_pos = arr_rows Then
                        row_array_pos = -1
                        laststep = 131
                        If xl_native Then
                        Else
                            destws.Range(destws.Cells(xdown, startc), _
                                        destws.Cells(xdown + arr_rows, startc + ncols_expected - 1)).Value = row_array
                            laststep = 132
                            get_data_set_excel_cells(destws, row_array, arr_rows, ncols_expected, xdown, startc, hyplinkname)
                            laststep = 133
                            xdown = xdown + arr_rows + 1
                        End If
                    End If
                Case Else
                    If smode = "W" Then
                        ' SQL-window mode collects lines into sqlline instead of writing them to a
                        ' stream.
                        sqlline = sqlline + tempstr1 + vbCrLf
                    Else
                        logfile_stream.WriteLine(tempstr1)
                    End If
            End Select
            laststep = 14

            If dbug Then
                clock_end = Now.TimeOfDay
                tp = clock_end.Subtract(clock_step)
                writet = writet + tp.TotalSeconds
            End If
' Skipped grid rows rejoin here, so event pumping, progress reporting, abort checks and the next
' fetch still happen for them.
next_row:
            ' Keep the GUI responsive and allow the user to stop the export
            If dbug Then
                clock_step = Now.TimeOfDay
            End If

            ' Pumping window messages every 10 rows keeps the UI responsive and lets the abort
            ' button set the abort flag.
            If last_transaction_number Mod 10 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If

            If last_transaction_number = 1 And has_status_bar Then
                s.Text = last_error_msg
            End If
            ' Progress is refreshed every 100 rows. For example, 500 rows after 4 seconds shows
            ' "125 rows/sec"; zero elapsed time is treated as 1 second.
            If qcol Mod 100 = 0 And has_status_bar Then
                clock_end = Now.TimeOfDay
                tp = clock_end.Subtract(clock_begin)
                elapsed1 = tp.TotalSeconds
                If elapsed1 = 0 Then elapsed1 = 1
                tempstr2 = Int(last_transaction_number / elapsed1) & " rows/sec"
                s.Text = last_error_msg & ". " & _
                        last_transaction_number & " rows processed so far (" & Int(elapsed1) & " secs, " & tempstr2 & "). Limit=" & _
                        IIf(maxrows = 0, "none", maxrows)
                qcol = 0
            End If
            If dbug Then 'For timing info
                clock_end = Now.TimeOfDay
                tp = clock_end.Subtract(clock_step)
                doeventst = doeventst + tp.TotalSeconds
                clock_step = Now.TimeOfDay
            End If
            ' Check if user requested an abort
            If abort Then
                ' Leaves the loop with procmode2 still 0, so no fetch error is reported; the abort
                ' is reported in the final message.
                Exit Do
            End If
            If Not from_grid Then
                ' The next row is fetched only after the current one is written, so the status
                ' tested at the top of the loop belongs to this fetch.
                procmode2 = q.FetchOne(tdata, opt.maxcol(db), Nothing, Not export_options.user_defined_dates, False, blobs_as_files, _
                        using_lob_files, False, right_trim, lob_path, export_options.lob_filetype, ilobdir, opt.ebcdic.value, False)
            Else
                ' The grid loop ends after the last data row, but HTML and Excel get one extra
                ' pass for the totals row. With 3 rows, row 3 finds a totals row and resets
                ' procmode2 to 0, and pass 4 writes it; 4 is no longer below 3, so the loop stops.
                If Not (last_transaction_number < CType(xg.DataRows, Xceed.Utils.Collections.ListBase).Count) Then
                    procmode2 = 1
                End If
                If last_transaction_number = CType(xg.DataRows, Xceed.Utils.Collections.ListBase).Count And (export_options.delim = "H" _
                    Or export_options.delim = "X") Then
                    totals_row = grid_get_total_row(xg)
                    If Not totals_row Is Nothing Then
                        ' We have a total row to export
                        procmode2 = 0
                        qtotal = True
                    End If
                End If
            End If
            laststep = 15

            If dbug Then
                clock_end = Now.TimeOfDay
                tp = clock_end.Subtract(clock_step)
                fetct = fetct + tp.TotalSeconds
            End If
        Loop

        If dbug Then
            mod_trace(procname, "Finished exporting " & last_transaction_number & " rows", "", "", "", "", "", "", "")
        End If

        If Not from_grid Then
            ' A fetch status other than 0 or 100 is a database error. It jumps straight to
            ' export_done, skipping closing tags, Excel saving and the row count update.
            If Not procmode2 = 0 And Not procmode2 = 100 Then
                procok = False
                emsg = "Export failed with error during Fetch" & vbCrLf & q.GetError()
                GoTo export_done
            End If
        End If

        If Not q Is Nothing Then
            ' A query aborted on the database side keeps its own message and goes to
            ' write_file_done, so files are still closed and Excel still saved.
            If q.IsAborted() Then
                emsg = "Query aborted after writing " & last_transaction_number & " rows of data to file " & sextra
                If has_status_bar Then s.Text = emsg
                GoTo write_file_done
            End If
        End If

        laststep = 16
        clock_step = Now.TimeOfDay

        ' Any message set by the time fetching completes marks a database export as failed.
        If Not from_grid And Len(emsg) > 0 Then
            procok = False
        End If

        ' The HTML table is closed here on the normal path; table_closed stops write_file_done
        ' from closing it twice.
        If export_options.delim = "H" Then
            tempstr1 = "</table>"
            logfile_stream.WriteLine(tempstr1)
            table_closed = True
        End If
        ' Write the rows still held in the fast mode array
        If export_options.delim = "X" And export_options.xl_fastmode Then
            ' Rows left in the fast-mode buffer are written here. After 23 rows, blocks of 10 went
            ' out at rows 10 and 20, and row_array_pos 2 writes the remaining 3 rows from xdown.
            If Not (row_array_pos < 0) Then
                laststep = 161
                If xl_native Then
                    destws2.ImportArray(row_array, xdown, startc)
                    laststep = 162
                    get_data_set_excel_cellsI(destws2, row_array, row_array_pos + 1, ncols_expected, xdown, startc, hyplinkname)
                    laststep = 163
                Else
                    destws.Range(destws.Cells(xdown, startc), _
                                destws.Cells(xdown + row_array_pos, startc + ncols_expected - 1)).Value = row_array
                    laststep = 162
                    get_data_set_excel_cells(destws, row_array, row_array_pos + 1, ncols_expected, xdown, startc, hyplinkname)
                    laststep = 163
                End If
            End If
        End If
        ' Write the end text (if any)
        If export_options.end_text <> "" And export_options.delim <> "I" _
        And export_options.delim <> "M" And smode <> "W" Then
            ' End text follows the same rules as start text but is written after the data and
            ' before the HTML body close.
            tempstr2 = export_options.end_text
            If export_options.delim = "H" Then
                tempstr2 = Replace(tempstr2, "<cr>", "<br>", 1, -1, CompareMethod.Binary)
            End If
            x1 = splitup_line_simple(tempstr2, "<cr>", 100, words, True, False, False, False, "", False, False, False)
            For qcol = 1 To x1
                ' End-text placeholders receive the number of rows written, so a row total can
                ' appear in the footer.
                words(qcol) = export_replace_text(words(qcol), CStr(pageno))
                If export_options.delim = "X" Then
                    xrowno = xrowno + 1
                    If xl_native Then
                        destws2.Range(xrowno, startc).Text = Trim(words(qcol))
                    Else
                        destws.Cells(xrowno, startc) = Trim(words(qcol))
                    End If
                Else
                    logfile_stream.WriteLine(words(qcol))
                End If
            Next qcol
        End If

        If export_options.delim = "H" Then
            tempstr1 = "</body>"
            logfile_stream.WriteLine(tempstr1)
        End If

        clock_end = Now.TimeOfDay
        tp = clock_end.Subtract(clock_begin)
        endt = tp.TotalSeconds
        ' Without an earlier message, the result reports rows written or aborted, the target (file
        ' or SQL Window), the sheet name, and a rate.
        If emsg = "" Then
            If abort Then
                emsg = "Export aborted after writing " & format_word("row", pageno, False) & " to " & IIf(smode = "W", "SQL Window", sextra)
                procok = False
            Else
                emsg = format_word("row", pageno, False) & " written to " & IIf(smode = "W", "SQL Window", sextra) & _
                        IIf(sheetname_actual <> "", " (Worksheet """ & sheetname_actual & """)", "")
            End If
            ' A zero elapsed time becomes 0.1 seconds, so 250 rows report "2500 rows/sec" instead
            ' of dividing by zero.
            If endt = 0 Then endt = 0.1
            emsg = emsg & " (" & Int(pageno / endt) & " rows/sec)"
        End If

        If has_status_bar Then
            s.Text = emsg
        End If
        ' This return value is provisional; the function result is set again in export_done after
        ' any upload message is appended.
        get_data_file = emsg
        laststep = 17
        flag1 = True
        ' A failed database export goes through export_done2 to ensure emsg holds a message, then
        ' through write_file_done.
        If Not from_grid And Not procok Then
            GoTo export_done2
        End If
        GoTo write_file_done

write_file_ws_protected_err:
        ' Reached when an existing protected sheet cannot be unprotected. It ends the export but
        ' still runs write_file_done to close the workbook.
        emsg = "Excel Worksheet """ & sfieldname & """ is password protected. To write to this you will need to specify the password and check Overwrite Worksheet"
        procok = False
        GoTo write_file_done

        ' ***********************************************************************
        '  WRITE ERROR HANDLER
        ' ***********************************************************************
write_file_err:
        ' Errors during the cleanup below can re-enter this handler; after three entries the
        ' function exits immediately without further cleanup.
        catch_error = catch_error + 1
        If catch_error > 3 Then
            Exit Function
        End If
        ' For error 1004 a hint text about the start cell or sheet name is prepared in tempstr2.
        If Err.Number = 1004 Then
            If InStr(emsg, "object-defined") > 0 Then
                tempstr2 = "This error can happen if your Start Cell is invalid (eg. very high) OR if you have an invalid worksheet name"
            End If
        End If
        ' Error 9 with no database object is reported as a missing connection. Other errors are
        ' reported by number, with the row count and laststep position for unknown ones.
        If Err.Number = 9 And db Is Nothing Then
            emsg = "No database connection"
            errmsg = emsg
        Else
            If Err.Number = 76 Then
                err_msg_simple(procname & " Cannot write to file:", Err, export_options.filename)
            Else
                If Err.Number = 57 Then
                    err_msg("Cannot export to file " & export_options.filename & " as it is still open")
                Else
                    err_msg_simple(procname, Err, "Rows=" & outnumrows & " pos=" & laststep)
                End If
            End If
        End If
        ' The message includes errmsg, module-level state set by error reporting, so it reflects
        ' the latest reported error.
        emsg = "Error exporting data to file " & sextra & " " & errmsg
        flag1 = False
        procok = False
        ' For native Excel the final autofit is skipped after an error, but the workbook is still
        ' saved and released below.
        If xl_native Then
            ignore_errors = True
        End If

write_file_done:
        ' outnumrows holds rows read in the session: reset on the first export and added to on
        ' later ones. A grid export instead reports pageno, the rows actually written.
        If outseq = 1 Then
            outnumrows = last_transaction_number
        Else
            outnumrows += last_transaction_number
        End If
        ' Set the number of rows exported for queries exported from the grid.
        If from_grid Then
            outnumrows = pageno
        End If
        laststep = 18

        ' ==========================================================================================
        ' Write '</table>', '</body>' and '</html>' tags if needed
        ' ==========================================================================================
        If export_options.delim = "H" And Not logfile_stream Is Nothing Then
            ' If the table was not closed on the normal path, for example after an error, the
            ' table and body are closed here before the html close tag, so the file stays well
            ' formed.
            If Not table_closed Then
                tempstr1 = "</table>"
                logfile_stream.WriteLine(tempstr1)
                tempstr1 = "</body>"
                logfile_stream.WriteLine(tempstr1)
            End If
            tempstr1 = "</html>"
            logfile_stream.WriteLine(tempstr1)
        End If

        ' =============================================================
        '  Generate the XML ending (if needed)
        ' =============================================================
        If export_options.delim = "M" And Not logfile_stream Is Nothing Then
            ' XML format 2 also needs its table element closed before the dataset close tag that
            ' ends every XML export.
            Select Case xmlformat
                Case 2
                    tempstr1 = "</table>"
                    logfile_stream.WriteLine(tempstr1)
            End Select
            tempstr1 = "</dataset>"
            logfile_stream.WriteLine(tempstr1)
        End If

        ' ==========================================================================================
        ' Format and save the Excel worksheet
        ' ==========================================================================================
        If export_options.delim = "X" And xl_opened Then
            ' Formatting is best effort: errors from here on are ignored so the workbook is still
            ' saved and released.
            On Error Resume Next
            If xl_native Then
                If Not destws2 Is Nothing Then
                    destws2.Activate()
                End If
            Else
                If Not destws Is Nothing Then
                    destws.Activate()
                End If
            End If
            ' Formatting and saving run for successful or user-aborted exports, and always for
            ' native Excel so the XlsIO engine is released.
            If writefile And (procok Or abort Or xl_native) Then
                If has_status_bar Then
                    s.Text = "Formatting Excel data..."
                    DoEvents()
                End If

                totalcols = 0
                ' From a grid, only displayable columns were written, so header and totals ranges
                ' use that count.
                If from_grid Then
                    totalcols = xg.Columns.DisplayableColumnCount
                Else
                    totalcols = ncols_expected
                End If
                ' Set the column headers to be bold with a yellow background
                If export_options.inc_colheaders Then
                    ' The header row gets a light fill, thin borders and bold text over the
                    ' written column range.
                    If xl_native Then
                        If Not destws2 Is Nothing Then
                            rangeformatted = destws2.Range(header_row, startc, header_row, startc + totalcols - 1)
                            rangeformatted.CellStyle.Interior.ColorIndex = ExcelKnownColors.Light_yellow
                            rangeformatted.Borders.LineStyle = ExcelLineStyle.Thin
                            rangeformatted.CellStyle.Borders(ExcelBordersIndex.DiagonalDown).ShowDiagonalLine = False
                            rangeformatted.CellStyle.Borders(ExcelBordersIndex.DiagonalUp).ShowDiagonalLine = False
                            rangeformatted.CellStyle.Font.Bold = True

                            If Not rangeformatted Is Nothing And Not xa Is Nothing Then
                                destws.Range(destws.Cells(header_row, startc), destws.Cells(header_row, startc + totalcols - 1)).Select()
                                xa.Selection.interior.colorindex = 36
                                xa.Selection.Borders.LineStyle = 1
                                xa.Selection.font.bold = True
                            End If
                        End If
                    Else
                        If Not destws Is Nothing And Not xa Is Nothing Then
                            destws.Range(destws.Cells(header_row, startc), destws.Cells(header_row, startc + totalcols - 1)).Select()
                            xa.Selection.interior.colorindex = 36
                            xa.Selection.Borders.LineStyle = 1
                            xa.Selection.font.bold = True
                        End If
                    End If
                End If

                ' Automation applies each column's number format from xstart_row to the last
                ' written row; native cells got their formats while being written.
                For x1 = 1 To totalcols
                    If xl_native Then
                        Continue For
                    Else
                        If Not destws Is Nothing Then
                            destws.Range(destws.Cells(xstart_row, startc + x1 - 1), _
                                 destws.Cells(xrowno, startc + x1 - 1)).NumberFormat = xl_fmt(x1)
                        End If
                    End If
                Next x1
                If export_options.xl_fastmode Then
                    If Not xl_native Then
                        ' Convert the text values into numbers and dates by pasting an empty cell with the Add operation
                        oldclipboard = clipboard_get()
                        destws.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Offset(0, 1).Copy()
                        For x1 = 1 To ncols_expected
                            If coltypes(x1) = "N" Or coltypes(x1) = "D" Or coltypes(x1) = "T" Or coltypes(x1) = "S" Then
                                destws.Range(destws.Cells(xstart_row, x1), _
                                         destws.Cells(xrowno, x1)).Select()
                                xa.Selection.PasteSpecial(Paste:=-4163S, Operation:=2S)
                            End If
                        Next x1
                        clipboard_copy(oldclipboard)
                    End If
                End If

                If xl_native Then
                    ' Native autofit runs only when the 1000-row autofit did not already happen
                    ' and no error occurred.
                    If Not ignore_errors Then
                        If Not destws2 Is Nothing Then
                            used_range = destws2.Range(xstart_row, startc, xrowno, startc + ncols_expected - 1)
                            If Not autosized Then
                                For i1 = 1 To destws2.Columns.Length
                                    destws2.AutofitColumn(i1)
                                Next
                            End If
                        End If
                    End If
                Else
                    ' Automation sets font, top alignment and autofit on the data block in one
                    ' selection.
                    If Not destws Is Nothing And Not xa Is Nothing Then
                        destws.Range(destws.Cells(xstart_row, startc), _
                                destws.Cells(xrowno, startc + ncols_expected - 1)).Select()
                        xa.Selection.font.Name = opt.dbadata_fontname.value
                        xa.Selection.font.size = opt.dbadata_fontsize.value
                        xa.Selection.Columns.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                        xa.Selection.Columns.Autofit()
                    End If
                End If

                ' Total row formatting
                If qtotal Then
                    ' The totals row is the last written row and is emphasised with bold text, a
                    ' top border and a double bottom border.
                    If xl_native Then
                        If Not destws2 Is Nothing Then
                            totals_range = destws2.Range(xrowno, startc, xrowno, startc + totalcols - 1)
                            With totals_range.CellStyle
                                .Font.Bold = True
                                .Borders(ExcelBordersIndex.EdgeTop).LineStyle = ExcelLineStyle.Thin
                                .Borders(ExcelBordersIndex.EdgeBottom).LineStyle = ExcelLineStyle.Double
                            End With
                        End If
                    Else
                        If Not destws Is Nothing And Not xa Is Nothing Then
                            destws.Range(destws.Cells(xrowno, startc), _
                                          destws.Cells(xrowno, startc + totalcols - 1)).Select()
                            xa.Selection.font.bold = True
                            With xa.Selection.Borders(ExcelBordersIndex.EdgeTop)
                                .LineStyle = Excel.XlLineStyle.xlContinuous
                                .Weight = ExcelLineStyle.Medium
                            End With
                            With xa.Selection.Borders(ExcelBordersIndex.EdgeBottom)
                                .LineStyle = Excel.XlLineStyle.xlDouble
                                .Weight = ExcelLineStyle.Thick
                            End With
                        End If
                    End If
                End If

                ' Run any macro on the workbook
                If export_options.run_macro <> "" Then
                    ' A workbook macro can be run, but only through automation.
                    If Not xl_native Then
                        If Not xa Is Nothing Then
                            xa.Run(export_options.run_macro)
                        End If
                    End If
                End If
                ' Protection is applied after all formatting, since a protected sheet would reject
                ' those changes.
                If export_options.worksheet_password <> "" Then ' Protect the worksheet with password
                    If xl_native Then
                        If Not destws2 Is Nothing Then
                            destws2.Protect(export_options.worksheet_password)
                        End If
                    Else
                        If Not destws Is Nothing Then
                            destws.Protect(export_options.worksheet_password)
                        End If
                    End If
                End If

                If Not xl_native Then
                    If Not destws Is Nothing Then
                        ' Selecting the first output cell leaves the visible workbook positioned
                        ' at the start of the data.
                        destws.Cells(1, startc).Select()
                    End If
                End If
                If has_status_bar Then
                    s.Text = "Saving Excel file..."
                    DoEvents()
                End If

                If xl_native Then
                    If Not workbook Is Nothing Then
                        If dbug Then
                            mod_trace(procname, "Saving native export file", "", "", "", "", "", "", "")
                        End If
                        ' The native workbook is saved to the path it was opened or created with;
                        ' the engine is disposed without the unsaved-changes exception.
                        workbook.Save()
                    End If
                    If Not excel_engine Is Nothing Then
                        excel_engine.ThrowNotSavedOnDestroy = False
                        excel_engine.Dispose()
                    End If
                    If Not xl_app Is Nothing Then
                        workbook.Close()
                        xl_app = Nothing
                    End If
                    If Not workbook Is Nothing Then
                        workbook = Nothing
                    End If
                    If Not destws3 Is Nothing Then
                        destws3 = Nothing
                    End If
                    If Not used_range Is Nothing Then
                        used_range = Nothing
                    End If
                Else
                    ' The automation workbook stays open in Excel after saving and is kept in xw
                    ' for the next export.
                    xw.Save()
                End If
                If has_status_bar Then
                    s.Text = emsg
                End If
            End If
        End If
        laststep = 19
        ' Lob files written to the default lob folder for this export are purged and the sequence
        ' stepped back; this is skipped when a lob path was given.
        If batch_names And lob_path = "" Then
            purgedir(lobfiledir, lobfileseq)
            lobfileseq = lobfileseq - 1
        End If

        ' Save the last results row
        If tdata.Length > 0 Then
            ' A copy of the final fetched row is kept in last_query_results for use after the
            ' export.
            last_query_results = New String(tdata.Length - 1) {}
            Array.Copy(tdata, last_query_results, tdata.Length)
        End If

        If dbug Then
            clock_end = Now.TimeOfDay
            tp = clock_end.Subtract(clock_begin)
            endt = tp.TotalSeconds
            clock_end = Now.TimeOfDay
            tp = clock_end.Subtract(clock_step)
            tt = tp.TotalSeconds
            ' The debug trace breaks total time into initialisation, fetching, row formatting,
            ' writing, event pumping and termination.
            mod_trace(procname, "Timing info: Rows=" & _
                        outnumrows & " Elapsed=" & endt & " Init=" & start1 & _
                        " Fetch=" & fetct & _
                        " Format export row=" & formatrowt & _
                        " Write to file=" & writet & _
                        " DoEvents=" & doeventst & _
                        " Term=" & tt, "", "", "", "", "", "", "")
        End If

export_done:
        ' Every exit path that needs cleanup ends here: the cursor and culture are restored,
        ' controls are reset, and files are closed.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        laststep = 20
        If has_excel Then
            CultureReset()
        End If
        laststep = 21
        ' Cleanup errors are ignored so each later step still runs.
        On Error Resume Next

        ' In batch mode the cancel button is left as it is; the abort toolbar button is always
        ' reset.
        If Not batchmode And Not ca Is Nothing Then
            ca.Enabled = False
            ca.Tag = ""
        End If
        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = False
            abortbutton.Tag = ""
        End If
        ' The shared abort flag is cleared so the next export does not stop immediately.
        abort = False
        If Not logfile_stream Is Nothing Then
            ' Closing the stream flushes the text output; this must happen before the DL upload
            ' reads the file.
            logfile_stream.Close()
        End If
        If export_options.delim = " " And export_options.gen_ctl_file Then
            FileClose(ctlflen)
        End If
        ' Upload the file into the Document Locator target folder if required
        If export_options.Is_DL_Export Then
            ' The local export file is uploaded under the recorded repository name, using the
            ' export's profile or the default one.
            If Not export_options.DLinfo Is Nothing Then
                qualfile_path = ""
                qualfile_path = export_options.DL_profile
                If qualfile_path = "" Then
                    qualfile_path = opt.DLProfileName.value
                End If
                DLSaveFileToRepository(sextra, export_options.DL_mode, qualfile_path, _
                    export_options.DLinfo.DLFileName, export_options.DL_desc, _
                    export_options.DL_keywords, export_options.DL_properties, errmsg, Nothing, Nothing)
                ' The upload result is appended to the message and traced; the local copy is
                ' deleted only after a successful upload.
                If errmsg <> "" Then
                    xt3 = "Upload to repository failed " & errmsg
                Else
                    xt3 = "File uploaded to repository " & export_options.DLinfo.DLFileName
                End If
                emsg = emsg & vbCrLf & xt3
                mod_trace(procname, xt3, "", "", "", "", "", "", "")
                If batchmode Then
                    batch_message(xt3, "")
                End If
                ' Delete the local export file once it is uploaded
                If errmsg = "" Then DeleteFile(sextra)
            End If
        End If
        clock_end = Now.TimeOfDay
        tp = clock_end.Subtract(clock_begin)
        endt = tp.TotalSeconds
        ' On failure the message is also left in export_result for callers that check it after the
        ' call.
        If Not procok Then
            export_result = emsg
        End If
        ' The final return includes any upload message appended above.
        get_data_file = emsg
        DoEvents()
        Exit Function

export_done2:
        ' Falls back to the VB error description when no message was set, then runs the normal
        ' cleanup at write_file_done.
        If Len(emsg) = 0 Then
            emsg = Err.Description
        End If
        procok = False
        GoTo write_file_done
        Resume Next
open_file_err:
        ' Reports the configured file name with the error text and then runs the normal cleanup,
        ' which finds no stream to close.
        emsg = "Cannot open file " & export_options.filename & vbCrLf & Err.Description
        procok = False
        GoTo write_file_done
    End Function

End Module
