Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports aqtdbinterface
Imports Xceed.Editors
Imports System.IO
Imports Syncfusion.XlsIO
Imports VB = Microsoft.VisualBasic
Module ModLoad

    Public load_files, load_tables, load_tables_source, load_files_excel As Collection
    Public load_filename As String
    Private xw As Microsoft.Office.Interop.Excel.Workbook
    Private xa As Microsoft.Office.Interop.Excel.Application
    Private xs As Microsoft.Office.Interop.Excel.Worksheet
    Public Const LOAD_LOAD As String = "load"
    Public Const LOAD_UPDATE As String = "load-update"
    Public Const UPDATE_ As String = "update"
    Public load_options As AQTLoadOptions
    Public load_options_mult As AQTLoadOptionsMult

    Public Function get_datatype(ByRef db As AQTDatabase, ByRef dt As String, ByRef dl As Integer, ByRef ds As Short, ByVal increase_varchar As Boolean) As String

        Dim DataType As String = ""

        Select Case dt
            Case "N"
                If ds = 0 Then
                    If dl > 4 Then
                        Select Case db.aqt_type
                            Case "M" : DataType = "DECIMAL"
                            Case "O" : DataType = "DOUBLE PRECISION"
                            Case Else : DataType = "DOUBLE"
                        End Select
                    Else
                        DataType = "INTEGER"
                    End If
                Else
                    Select Case db.aqt_type
                        Case "A" : DataType = "NUMBER"
                        Case "M" : DataType = "DECIMAL"
                        Case Else : DataType = "DECIMAL(" & dl + ds & "," & ds & ")"
                    End Select
                End If
            Case "C" 'character
                Dim char_type As String
                Select Case db.aqt_type
                    Case "O" : char_type = "VARCHAR2"
                    Case Else : char_type = "VARCHAR"
                End Select
                Dim dl_temp As Integer = dl
                If increase_varchar Then dl = CInt(dl_temp * 1.5)
                DataType = char_type & "(" & dl_temp & ")"
            Case "D" 'date
                Select Case db.aqt_type
                    Case "D", "3", "4" : DataType = "DATE"
                    Case "O" : DataType = "DATE"
                    Case Else : DataType = "DATETIME"
                End Select
            Case "S" 'smalldatetime
                Select Case db.aqt_type
                    Case "D", "3", "4" : DataType = "TIMESTAMP"
                    Case "O" : DataType = "TIMESTAMP"
                    Case Else : DataType = "DATETIME"
                End Select
            Case "T" 'time
                Select Case db.aqt_type
                    Case "D", "3", "4" : DataType = "TIME"
                    Case "O" : DataType = "VARCHAR2(" & dl & ")" 'use varchar
                    Case Else : DataType = "DATETIME"
                End Select
        End Select

        Return DataType

    End Function

    Public Sub get_val_datatype(ByRef s As String, ByRef dtype As String, ByRef dlen As Integer, ByRef dec As Short)

        dtype = ""
        dlen = 0
        dec = 0

        If Trim(s) = "" Then Exit Sub
        If isnullstring(s) Then Exit Sub
        If IsNumeric(s) Then
            dtype = "N"
            Dim position As Short = InStr(s, ".")
            If position = 0 Then
                dlen = Len(s)
                dec = 0
            Else
                dlen = Len(VB.Left(s, position - 1))
                dec = Len(VB.Mid(s, position + 1))
            End If
        Else
            dtype = "C" 'set to character initially
            dlen = Len(s)
            If Len(s) > 10 Then
                If IsDate(VB.Left(s, 10)) Then dtype = "S"
            Else
                If IsDate(s) Then
                    dtype = "D"
                    If InStr(s, ":") > 0 Then
                        dtype = "T"
                    End If
                End If
            End If
        End If

    End Sub

    Function load_data_do_insert(ByRef db As AQTDatabase, ByRef numcols As Short, ByRef part1 As String, ByRef rows_read As Integer, ByRef loadsql As String, ByRef runit As Boolean, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef do_todate As Boolean, ByRef vals() As String, ByRef parminfo As Collection, ByRef sqlstate As String) As String
        Dim rc As Integer
        On Error GoTo ErrorHandler
        Dim row_err As String
        row_err = ""
        Dim sql_ok As Boolean
        Dim part2, strv, str1, res As String
        Dim num_parms As Short = 0
        Dim col As Short
        part2 = ""
        str1 = ""
        res = ""
        sql_ok = False
        sqlstate = ""

        Dim sqltext As String = part1

        num_parms = 0
        For col = 1 To numcols
            Select Case isaqtfile(vals(col))
                Case True
                    num_parms = num_parms + 1
                    strv = vals(col)
                    Dim ss1, ss2 As String
                    ss1 = "" : ss2 = ""
                    str1 = parm_text(num_parms, strv, ss1, ss2)
                    ss2 = vbCrLf
                    part2 = concat(part2, str1, ss2)
                    sqltext &= "?" & IIf(col < numcols, ",", "")
                    sql_parms_value(num_parms) = vals(col)
                    sql_parms_ptype(num_parms) = SQL_PARAM_INPUT
                    sql_parms_dtype(num_parms) = ""
                    sql_gotsomeparms = True
                Case Else
                    Dim parmtype As Short
                    If col <= parminfo.Count Then
                        parmtype = CType(parminfo(col), aqtdbinterface.aqtparminfo).parmtype
                    Else
                        parmtype = SQL_CHAR
                    End If
                    sqltext &= format_literal(db, vals(col), parmtype, 0, do_todate, False, False) & IIf(col < numcols, ", ", "")
            End Select
        Next
        sqltext = sqltext & ")"
        loadsql = sqltext
        If part2 <> "" Then
            loadsql = part2 + vbCrLf + loadsql
        End If

        If runit Then
            do_sql_new(db, sqltext, opt.maxrows(db), opt.maxcol(db), Nothing, "N", sql_ok, res, rc, False, stat, ca, Nothing, True, False, False, False, False, Nothing, Nothing, False, False, 1, False, 1, False, False, True, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, sqlstate)
            If Not sql_ok Then
                row_err = res
            End If
            If row_err <> "" Then
                If dbug Then mod_trace("load_data", "Error procesing row=" & rows_read & ". SQL is:", sqltext)
            End If
        End If

Exiting:
        On Error GoTo 0
        Return row_err

ErrorHandler:
        err_msg_simple("load_data_do_insert", Err.Description, "")
        Resume Exiting

    End Function

    Function load_data_do_update(ByRef db As AQTDatabase, ByRef numcols As Short, ByRef colnames() As String, ByRef pkcolnum() As Short, ByRef rows_read As Integer, ByRef updatesql As String, ByRef runit As Boolean, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef do_todate As Boolean, ByRef full_tabname As String, ByRef vals() As String, ByRef parminfo As Collection, ByRef sqlstate As String) As String
        Dim rc As Integer
        On Error GoTo ErrorHandler
        Dim num_parms As Short = 0
        Dim part2 As String = ""
        Dim is_pk, sql_ok As Boolean
        Dim upd_set_part, whereby_part As String
        Dim colname, parm_val, res, row_err As String

        upd_set_part = "" : whereby_part = ""
        is_pk = False : colname = "" : parm_val = ""
        res = "" : row_err = ""
        num_parms = 0 : sql_ok = False
        sqlstate = ""

        Dim strv, str1 As String
        Dim ind, col As Short
        part2 = ""
        For col = 1 To numcols
            Select Case isaqtfile(vals(col))
                Case True
                    num_parms = num_parms + 1
                    strv = vals(col)
                    Dim ss2, ss3 As String
                    ss2 = "" : ss3 = ""
                    str1 = parm_text(num_parms, strv, ss2, ss3)
                    ss3 = vbCrLf
                    part2 = concat(part2, str1, ss3)
                    sql_parms_value(num_parms) = vals(col)
                    sql_parms_ptype(num_parms) = SQL_PARAM_INPUT
                    sql_parms_dtype(num_parms) = ""
                    sql_gotsomeparms = True
                    parm_val = "?"
                Case Else
                    Dim parmtype As Short
                    If col <= parminfo.Count Then
                        parmtype = CType(parminfo(col), aqtdbinterface.aqtparminfo).parmtype
                    Else
                        parmtype = SQL_CHAR
                    End If

                    parm_val = format_literal(db, vals(col), parmtype, 0, do_todate, False, False)
            End Select
            colname = colnames(col) & "=" & parm_val
            is_pk = False
            For ind = 1 To indnum(3)
                If pkcolnum(ind) = col Then is_pk = True
            Next
            If is_pk Then
                whereby_part = concat(whereby_part, colname, " and ")
            Else
                upd_set_part = concat(upd_set_part, colname, ", ")
            End If
        Next

        upd_set_part = "update " & full_tabname & " set " & upd_set_part
        whereby_part = " where " & whereby_part

        Dim part1 As String
        part1 = upd_set_part & whereby_part
        updatesql = part1
        If part2 <> "" Then
            updatesql = part2 + vbCrLf + updatesql
        End If

        If runit Then
            do_sql_new(db, part1, opt.maxrows(db), opt.maxcol(db), Nothing, "N", sql_ok, res, rc, False, stat, ca, Nothing, True, False, False, False, False, Nothing, Nothing, False, False, 1, False, 1, False, False, True, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, sqlstate)
            If Not sql_ok Then
                row_err = res
            End If
            If row_err <> "" Then
                If dbug Then mod_trace("load_data_update", "Error procesing row=" & rows_read & ". SQL is: ", part1)
            End If
        End If

Exiting:
        On Error GoTo 0
        Return row_err

ErrorHandler:
        err_msg_simple("load_data_do_update", Err.Description, "")
        row_err = "Processing error"
        Resume Exiting

    End Function

    Public Function load_format_mode(ByRef s As Short) As String
        Select Case s
            Case 0 : Return LOAD_LOAD
            Case 1 : Return LOAD_UPDATE
            Case 2 : Return UPDATE_
            Case Else : Return ""
        End Select
    End Function

    Public Function load_gen_parm(ByRef db As AQTDatabase, ByRef DataType As String) As String

        Dim parm_rtn_string As String = "?"


        If load_options.todate Then
            If db.aqt_type = "O" Then
                If StrComp(DataType, "DATE", CompareMethod.Text) = 0 Then
                    parm_rtn_string = format_date_todate(db, "?", False)
                ElseIf DataType.StartsWith("TIMESTAMP", StringComparison.CurrentCultureIgnoreCase) Then
                    parm_rtn_string = format_date_totimestamp(db, "?", False, True)
                End If
            End If
        End If

        If db.aqt_type = "E" Then
            Dim dtype As String = DataType
            Dim position As Integer = InStr(dtype, "(")
            If position > 0 Then dtype = VB.Left(dtype, position - 1)
            If is_coltype_numeric(db, dtype) Then
                parm_rtn_string = "convert(" & DataType & ",?)"
            Else
                parm_rtn_string = "?"
            End If
        End If

        Return parm_rtn_string

    End Function

    Public Function load_msg(ByRef do_insert As Boolean, ByRef do_update As Boolean, ByRef numok As Integer, ByRef numupd As Integer, ByRef numdup As Integer, ByRef numerr As Integer, ByRef numnotupd As Integer, ByRef blank_rows_bypassed As Integer) As String

        Dim mymsg As String = ""
        If do_insert Then mymsg = "Loaded OK=" & numok
        If do_update Then
            If mymsg <> "" Then mymsg &= ". "
            mymsg &= "Updated OK=" & numupd
        End If
        If do_insert And Not do_update Then mymsg &= ". Dups rejected=" & numdup
        If do_update And Not do_insert Then mymsg &= ". Rows not found=" & numnotupd
        mymsg &= ". Other error=" & numerr
        If blank_rows_bypassed > 0 Then mymsg &= ". Blank lines ignored=" & blank_rows_bypassed
        Return mymsg

    End Function

    Public Function load_unformat_mode(ByRef s As String) As Short

        Select Case LCase(s)
            Case LOAD_LOAD : Return 0
            Case LOAD_UPDATE : Return 1
            Case UPDATE_ : Return 2
        End Select

    End Function

    Public Function load_gen_insert_sql(ByRef db As AQTDatabase, ByRef source_db As AQTDatabase, ByRef numcols As Short, ByRef full_table_name As String, ByRef full_typelist() As String, ByRef numtypes As Short) As String

        On Error GoTo ErrorHandler
        Dim insert_sql_str, parm_list, parm_val As String
        Dim j As Short
        Dim insert_hint As String

        parm_list = ""
        numtypes = full_typelist.Length - 1

        For j = 1 To numcols
            parm_val = "?"
            If j <= numtypes Then
                parm_val = load_gen_parm(db, full_typelist(j))
            End If
            parm_list &= parm_val & IIf(j < numcols, ",", "")
        Next

        If Object.Equals(db, source_db) And db.aqt_type = "E" And db.logon_database <> "" Then
            parm_val = db.logon_database & "."
        Else
            parm_val = ""
        End If
        insert_hint = ""
        insert_sql_str = "insert " & insert_hint & " into " & parm_val & full_table_name
        insert_sql_str &= " (" & load_options.column_spec & ") values("

        If Not load_options.insert_mode Then insert_sql_str &= parm_list & ")"

Exiting:
        On Error GoTo 0
        Return insert_sql_str

ErrorHandler:
        err_msg_simple("load_gen_insert_sql", Err.Description, "")
        insert_sql_str = Nothing
        GoTo Exiting

    End Function

    Public Function load_gen_upd_sql(ByRef db As AQTDatabase, ByRef numcols As Short, ByRef colnames() As String, ByRef pkcolnum() As Short, ByRef do_todate As Boolean, ByRef full_tabname As String, ByRef parm_xref() As Short, ByRef full_typelist() As String, ByRef numtypes As Short) As String
        On Error GoTo ErrorHandler
        Dim j As Short
        Dim is_pk As Boolean
        Dim ind, numset As Short
        Dim colname, parm_val As String
        Dim set_part, where_part, sql_str As String
        Dim offset As Short

        where_part = "" : set_part = ""
        numset = 0 : offset = 0 : sql_str = ""


        If indnum(3) = 0 Then Return sql_str
        offset = numcols - indnum(3)
        For j = 1 To numcols
            is_pk = False
            For ind = 1 To indnum(3)
                If pkcolnum(ind) = j Then is_pk = True
            Next
            parm_val = "?"
            If j <= numtypes Then
                parm_val = load_gen_parm(db, full_typelist(j))
            End If

            colname = colnames(j) & "=" & parm_val

            If is_pk Then
                offset = offset + 1
                parm_xref(offset) = j
                where_part = concat(where_part, colname, " and ")
            Else
                set_part = concat(set_part, colname, ", ")
                numset = numset + 1
                parm_xref(numset) = j
            End If
        Next

        sql_str = "update " & full_tabname & " set " & set_part & " where " & where_part

Exiting:
        On Error GoTo 0
        Return sql_str

ErrorHandler:
        err_msg_simple("load_gen_upd_sql", Err.Description, "")
        sql_str = ""
        Resume Exiting

    End Function

    Public Function load_delim_decode(ByRef v As String) As String

        Dim rtn As String
        Select Case LCase(v)
            Case "tab" : rtn = Chr(9)
            Case "space" : rtn = " "
            Case Else : rtn = v
        End Select
        If v.ToLower.StartsWith("0x") Then
            Try
                rtn = HexToStr(Mid(v, 3))
            Catch ex As Exception
                err_msg_debug("Delimiter not a valid hex value", v, ex.Message)
            End Try
        End If
        Return rtn

    End Function

    Public Function check_load_options() As String

        Dim msg As String = ""
        If load_options.Tname = "" Then msg = "No table specified" : GoTo Exiting
        Select Case load_options.source_type
            Case "F", "X"
                If load_options.filename = "" Then
                    msg = "No filename was specified"
                    GoTo Exiting
                Else
                    If IsDLFile(load_options.filename) Then
                        'we'll fetch it from DL later
                        msg = ""
                        GoTo Exiting
                    ElseIf fileexists(load_options.filename, True) = False Then
                        msg = "File " & load_options.filename & " does not exist"
                        GoTo Exiting
                    End If
                End If
                If load_options.source_type = "F" Then
                    If load_options.delim = "" Then msg = "No delimiter specified" : GoTo Exiting
                Else
                    If load_options.sheetname = "" Then msg = "No Worksheet specified" : GoTo Exiting
                End If
            Case "T"
                If load_options.source_tname = "" Then msg = "No source table name was specified" : GoTo Exiting
                If load_options.dbname = load_options.source_dbname And load_options.Tname = load_options.source_tname Then msg = "Source and target tables are the same" : GoTo Exiting
            Case "Q"
                If load_options.querytext = "" Then msg = "No query text was specified" : GoTo Exiting
        End Select

Exiting:
        Return msg

    End Function

    Public Function excel_open_file(ByRef f As String, ByRef s As String, ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, Optional ByRef xl_already_open As Boolean = False, Optional ByRef wb_already_open As Boolean = False, Optional ByVal read_only As Boolean = False) As Microsoft.Office.Interop.Excel.Worksheet

        Dim rtn_msg As String
        Dim xs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        rtn_msg = ""

        errmsg = ""
        If f = "" Then
            xs = Nothing
            GoTo Exiting
        End If

        xa = get_excel_application(rtn_msg, xl_already_open)
        If rtn_msg <> "" Then errmsg = rtn_msg : GoTo Exiting

        rtn_msg = excel_open_workbook(f, xa, xw, wb_already_open, read_only)
        If rtn_msg <> "" Then errmsg = rtn_msg : GoTo Exiting

        If s <> "" Then
            xs = excel_open_sheet(s, xa, xw)
            If rtn_msg <> "" Then errmsg = rtn_msg : GoTo Exiting
        Else
            'leave it to user to set sheet name.
        End If

Exiting:
        Return xs

    End Function

    Public Function unused_excel_open_file(ByRef f As String, ByRef s As String, ByRef xa As Syncfusion.XlsIO.IApplication) As Syncfusion.XlsIO.IWorkbook
        Return Nothing
    End Function

    Public Sub excel_close_file(ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByVal close_xl As Boolean, ByVal close_wb As Boolean)

        Try
            If Not (xa Is Nothing) Then
                If close_xl Then
                    If Not (xw Is Nothing) Then xw.Close()
                    xa.Quit()
                Else
                    If Not (xw Is Nothing) Then
                        If close_wb Then
                            xw.Close()
                        Else
                            xw.Activate()
                        End If
                    End If
                    xa.Visible = True
                End If
                xa = Nothing
                xw = Nothing
            End If
        Catch ex As Exception
            err_msg_debug("excel_close_file", ex.Message, "")
        End Try

    End Sub

    Public Function excel_open_sheet(ByRef sheetname As String, ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook) As Microsoft.Office.Interop.Excel.Worksheet

        Dim s, s1 As Microsoft.Office.Interop.Excel.Worksheet
        s = Nothing
        s1 = Nothing

        If dbug Then mod_trace("Opening Excel worksheet", sheetname)
        errmsg = ""

        For Each s1 In xw.Sheets
            If StrComp(s1.Name, sheetname, CompareMethod.Text) = 0 Then
                s = s1
                Exit For
            End If
        Next

        If s Is Nothing Then
            errmsg = "Unable to find Excel Worksheet " & sheetname
        Else
            excel_open_sheet = s
        End If

    End Function

    Public Function excel_open_sheet(ByRef xw As Syncfusion.XlsIO.IWorkbook, ByRef sheetname As String, ByRef errormsg As String) As Syncfusion.XlsIO.IWorksheet

        If dbug Then mod_trace("Opening Excel worksheet", sheetname)
        errormsg = ""

        If xw Is Nothing Then
            Return Nothing
        End If

        For Each s As Syncfusion.XlsIO.IWorksheet In xw.Worksheets
            If StrComp(s.Name, sheetname, CompareMethod.Text) = 0 Then
                Return s
            End If
        Next

        errormsg = "Unable to find Excel Worksheet " & sheetname
        Return Nothing

    End Function

    Public Function excel_open_workbook(ByRef fname As String, ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByRef wb_already_open As Boolean, ByVal read_only As Boolean) As String

        On Error GoTo ErrorHandler
        Dim rtn_msg As String = ""

        wb_already_open = False
        If dbug Then mod_trace("Opening Excel workbook", fname, "Read-only=" & read_only)
        If Not (xw Is Nothing) Then
            If StrComp(xw.FullName, fname, CompareMethod.Text) = 0 Then
                If dbug Then mod_trace("Excel file is already open")
                wb_already_open = True
                GoTo Exiting
            Else
                If dbug Then mod_trace("Closing Excel file", xw.FullName)
                xw.Close()
                xw = Nothing
            End If
        End If

        If Not (xa Is Nothing) Then
            For i As Short = 1 To xa.Workbooks.Count
                If StrComp(xa.Workbooks(i).FullName, fname, CompareMethod.Text) = 0 Then
                    If dbug Then mod_trace("Linking to open excel file")
                    xw = xa.Workbooks(i)
                    wb_already_open = True
                    GoTo Exiting
                End If
            Next
        End If

        If xw Is Nothing Then
            If dbug Then mod_trace("Opening Excel file")
            If read_only Then
                xw = xa.Workbooks.Open(fname, , True)
            Else
                xw = xa.Workbooks.Open(fname)
            End If
        End If

        If xw Is Nothing Then
            rtn_msg = "Unable to find Excel Workbook " & fname
            If dbug Then mod_trace(rtn_msg)
        End If

Exiting:
        Return rtn_msg

ErrorHandler:
        rtn_msg = "Error opening Excel Workbook " & fname & " " & Err.Description
        GoTo Exiting

    End Function

    Public Function excel_open_workbook(ByRef fname As String, ByRef xa As Syncfusion.XlsIO.IApplication, ByRef xw As Syncfusion.XlsIO.IWorkbook, ByRef errormsg As String, xlappl As Microsoft.Office.Interop.Excel.Application, ToolStripStatusLabel1 As ToolStripStatusLabel, read_only As Boolean) As Syncfusion.XlsIO.IWorkbook

        On Error GoTo ErrorHandler
        errormsg = ""
        If fname = "" Then Return Nothing

        If dbug Then mod_trace("Opening Excel workbook (native)", fname, "Read-only=" & read_only)

        If Not (xlappl Is Nothing) Then CloseWB(xlappl, fname)

        If Not (xw Is Nothing) Then

            Dim testf As String = CType(xw.Names.Parent, Syncfusion.XlsIO.Implementation.WorkbookImpl).FullFileName
            If StrComp(testf, fname, CompareMethod.Text) = 0 Then
                If dbug Then mod_trace("File is already open")
                Return xw
            Else
                If dbug Then mod_trace("Closing Excel workbook (native)" & testf)
                xw.Close()
                xw = Nothing
            End If

        End If

        If xw Is Nothing Then
            If Not ToolStripStatusLabel1 Is Nothing Then
                ToolStripStatusLabel1.Text = "Note: opening Excel file... "
                DoEvents()
            End If
            If dbug Then mod_trace("File not open: opening it")
            If file_ext(fname).ToLower.Trim = "xlsx" Then
                xa.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2010
            End If
            If read_only Then
                xw = xa.Workbooks.OpenReadOnly(fname)
            Else
                xw = xa.Workbooks.Open(fname)
            End If
            If Not ToolStripStatusLabel1 Is Nothing Then
                ToolStripStatusLabel1.Text = ""
                DoEvents()
            End If
        End If

        If xw Is Nothing Then
            errormsg = "Unable to open Excel Workbook " & fname
            If dbug Then mod_trace(errormsg)
        End If

Exiting:
        Return xw

ErrorHandler:
        errormsg = "Error opening Excel Workbook " & fname & " " & Err.Description
        If Err.Description.Contains("Value cannot be null") Then
            errormsg &= vbCrLf & "This error can happen if an xlsx file has been saved as an xls file"
        End If
        If dbug Then mod_trace(errormsg)
        Return Nothing

    End Function

    Public Function excel_get_sheets_in_workbook(excelFile As Syncfusion.XlsIO.IWorkbook) As Microsoft.VisualBasic.Collection

        Dim c As Collection = New Collection
        For Each s As Syncfusion.XlsIO.IWorksheet In excelFile.Worksheets
            c.Add(s.Name)
        Next
        Return c

    End Function

    Public Function load_data_upload_files_to_DL() As String

        Dim rtn_msg As String = ""
        Try
            Dim dlfiles As Collection = New Collection
            Dim fname As String = ""
            If load_options.DL_reportfile <> "" Then
                fname = load_options.DL_reportfile
                dlfiles.Add(New twovals(load_options.actual_reportfile, load_options.DL_reportfile))
            End If
            If load_options.DL_dupfile <> "" Then
                fname = load_options.DL_dupfile
                dlfiles.Add(New twovals(load_options.actual_dupfile, load_options.DL_dupfile))
            End If
            If load_options.DL_errorfile <> "" Then
                fname = load_options.DL_errorfile
                dlfiles.Add(New twovals(load_options.actual_errorfile, load_options.DL_errorfile))
            End If
            If fname <> "" Then
                DLSaveFileToRepository("", "default", opt.DLProfileName.value, fname, "", "", "", errmsg, dlfiles, Nothing)
                If errmsg <> "" Then Return errmsg
            End If
        Catch ex As Exception
            rtn_msg = ex.Message
        End Try

        Return rtn_msg

    End Function
    
    Public Sub load_set_default_mappings(db As AQTDatabase, loadopt As AQTLoadOptions, numcols As Integer, source_spec() As String, typelist() As String)

        Try
            Dim maxx As Integer
            Dim i As Short
            If load_options.colfunctions.Count = 0 Then Return
            maxx = numcols
            If maxx > UBound(typelist) Then maxx = UBound(typelist)
            For i = 1 To maxx
                Dim sv As String = source_spec(i)
                If sv.StartsWith("<") And sv.EndsWith(">") = True Then
                    sv = Mid(sv, 2, Len(sv) - 2)
                    If IsNumeric(sv) Then
                        Dim j As Integer = i
                        Dim st As String = text_before(typelist(j), "(").ToLower
                        Dim colfunc As String = ""
                        For Each c As AQTLoadOptions.colfunction_type In load_options.colfunctions
                            Dim match As Boolean
                            If c.coltype.StartsWith("*") Then
                                match = c.coltype.Substring(1).ToLower = st
                            Else
                                match = st.Contains(c.coltype.ToLower)
                            End If
                            If match Then
                                colfunc = c.colfunction
                                Exit For
                            End If
                        Next
                        If colfunc <> "" Then
                            source_spec(i) = "<" & sv & ":" & colfunc & ">"
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Public Sub load_print_reportline(loadopt As AQTLoadOptions, outline As String)

        If loadopt.reportx = 0 Then
            loadopt.reportx = FreeFile()
            FileOpen(loadopt.reportx, loadopt.actual_reportfile, OpenMode.Output)
        End If
        PrintLine(loadopt.reportx, outline)
        loadopt.report_rows_written += 1

    End Sub

    Public Function load_gen_identity(tabname As String, offon As String) As String
        Return "set identity_insert " & tabname & " " & offon
    End Function

    Private Function load_gen_table_create(ByRef Tname As String, ByRef source_db As AQTDatabase, ByRef target_db As AQTDatabase, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef xwI As Syncfusion.XlsIO.IWorkbook, ByRef procok As Boolean, load_options As AQTLoadOptions, ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByRef xs As Microsoft.Office.Interop.Excel.Worksheet) As String

        Dim numcols As Short
        Dim tabx As Short
        On Error GoTo ErrorHandler
        Dim colinfo(), newcolinfo() As String
        Dim sourcecoltype As String
        Dim mapcoltype() As String
        Dim null_val() As Boolean
        Dim include_in_load() As Boolean
        Dim whereby, errm, space_kw As String
        Dim numk, numets, lastfound, prefn As Short
        Dim createsql As String = ""

        procok = True
        ReDim Preserve mapcoltype(1)
        ReDim Preserve null_val(1)
        ReDim Preserve include_in_load(1)

        Select Case load_options.source_type
            Case "T", "Q"
                If load_options.source_type = "T" Then
                    whereby = load_options.source_tname
                Else
                    whereby = "(" & load_options.querytext & ")"
                End If
                tabx = get_colinfo(source_db, whereby, "", "", "", "", "", stat, ca, False, False, False, "", Nothing, False, "T", True, "")
                If stat IsNot Nothing Then
                    stat.Text = ""
                End If
                If tabx = 0 Then GoTo ErrorExit
                If tabinfo(tabx).cols.Count = 0 Then GoTo ErrorExit
                numcols = tabinfo(tabx).cols.Count
                ReDim mapcoltype(numcols)
                ReDim null_val(numcols)
                errm = ""
                numets = 0
                For Each c As column_type In tabinfo(tabx).cols
                    numets = numets + 1
                    If load_options.type_mapping <> "" Then
                        errm = convert_coltype_from_mapping(c.type, load_options.type_mapping)
                    Else
                        errm = ""
                    End If
                    If errm = "" Then errm = convert_coltype(source_db.db_group, target_db.db_group, c.type)
                    If c.type = "SMALLINT" Then c.len_Renamed = 3
                    If errm.Contains("(") Then
                        mapcoltype(numets) = errm
                    Else
                        mapcoltype(numets) = format_col_type_new(target_db, errm, c.len_Renamed, c.dscale)
                    End If
                    null_val(numets) = c.nulls = "Y"
                Next
            Case "F", "X"
                get_file_datatypes(load_options.local_filename, load_options.delim, load_options.sdelim, mapcoltype, null_val, numcols, xa, xw, xs, stat, ca, xwI, load_options.xl_use_native)
        End Select
        If load_options.column_spec = "" Then
            numk = numcols
            For numets = 1 To numcols
                If load_options.source_type = "T" Or load_options.source_type = "Q" Then
                    With tabinfo(tabx).cols(numets)
                        words(numets) = .Name
                    End With
                Else
                    words(numets) = "Column" & CStr(numets)
                End If
            Next
        Else
            numk = splitup_line_simple(load_options.column_spec, ",", 1000, words, True, False, True, False, "", False, False, False)
            For numets = 1 To numk
                words(numets) = remove_delim(target_db, words(numets), False)
            Next
        End If
        If numk = 0 Then Return createsql

        Dim cti As Collection = splitup_line_coll(load_options.column_spec_types, ",", True, False, True, "", False, False, False, False)
        numets = 0
        For Each w As String In cti
            numets = numets + 1
            If numets < mapcoltype.Length Then
                If w <> "" Then
                    mapcoltype(numets) = w
                End If
            End If
        Next

        Dim cn As Collection = splitup_line_coll(load_options.column_null, ",", True, False, False, "", False, False, False, False)
        numets = 0
        For Each w As String In cn
            numets = numets + 1
            If numets < null_val.Length Then
                If w <> "" Then
                    null_val(numets) = is_yes(w)
                End If
            End If
        Next

        ReDim colinfo(numk)
        ReDim newcolinfo(numk)
        ReDim include_in_load(numk)
        If load_options.load_spec = "" Then
            For numets = 1 To numk
                newcolinfo(numets) = "<" & CStr(numets) & ">"
            Next
        Else
            splitup_line_simple(load_options.load_spec, "^", numk, newcolinfo, True, True, False, False, "", False, False, False)
        End If
        For numets = 1 To numk
            whereby = newcolinfo(numets)
            colinfo(numets) = ""
            include_in_load(numets) = True
            'this part of the sub sets column type for each column in the create table
            lastfound = InStr(whereby, "<")
            If lastfound > 0 Then
                prefn = InStr(lastfound, whereby, ">")
                If prefn > 0 Then
                    sourcecoltype = Mid(whereby, lastfound + 1, prefn - lastfound - 1)
                    lastfound = InStr(sourcecoltype, ":")
                    If lastfound > 0 Then
                        sourcecoltype = VB.Left(sourcecoltype, lastfound - 1)
                    End If
                    lastfound = CShort(Val(sourcecoltype))
                    If lastfound > 0 And lastfound <= numcols Then
                        colinfo(numets) = mapcoltype(lastfound)
                        include_in_load(numets) = null_val(lastfound)
                    End If
                End If
            End If
        Next
        Dim create_col_names(1) As String
        If numk > 0 Then
            ReDim create_col_names(numk)
        End If
        For numets = 1 To numk
            words(numets) = words(numets).Trim
            If words(numets) = "" Or IsNumeric(words(numets)) Then
                words(numets) = "Column" & CStr(numets)
            End If
            create_col_names(numets) = words(numets)
            lastfound = 0
            Do Until False
                lastfound = lastfound + 1
                For j As Short = 1 To numets - 1
                    If create_col_names(numets) = create_col_names(j) Then
                        create_col_names(numets) = words(numets) & lastfound
                        If lastfound < 100 Then Continue Do
                    End If
                Next
                Exit Do
            Loop
        Next
        createsql = "create table " & Tname & "("
        For numets = 1 To numk
            If colinfo(numets) = "" Then colinfo(numets) = "varchar(255)"
            createsql = createsql & vbCrLf & vbTab & format_col_name(target_db, create_col_names(numets), True, False) & " " & colinfo(numets) & IIf(include_in_load(numets), "", " Not Null") & IIf(numets < numk, ",", "")
        Next
        createsql = createsql & ")"
        If load_options.tablespace_name <> "" Then
            Select Case target_db.aqt_type
                Case "D", "3", "4" : space_kw = "in"
                Case "O" : space_kw = "tablespace"
                Case "S", "M" : space_kw = "on"
                Case Else : space_kw = ""
            End Select
            If space_kw <> "" Then
                createsql &= vbCrLf & space_kw & " " & load_options.tablespace_name
            End If
        ElseIf target_db.aqt_type = "3" And load_options.database_name <> "" Then
            createsql &= vbCrLf & "in database " & load_options.database_name
        End If
        load_gen_table_create = createsql

Exiting:
        On Error GoTo 0
        Exit Function

ErrorHandler:
        load_gen_table_create = ""
        err_msg_simple("gen_create", Err.Description, "")

        Exit Function

ErrorHandler1:
        Resume Next

ErrorExit:
        If errmsg.StartsWith("Warning") Then errmsg = Mid(errmsg, 10)
        If errmsg.StartsWith("u") Then Mid(errmsg, 1, 1) = "U"
        load_gen_table_create = "Error: unable to generate Create Table statement." & vbCrLf & errmsg
        procok = False
    End Function

    Public Function get_load_column_types(ByVal source_db As AQTDatabase, ByVal target_db As AQTDatabase, ByRef coltypes() As String, ByRef colnull() As Boolean, ByRef xwI As Syncfusion.XlsIO.IWorkbook, ByRef numcols_source As Short, ByVal stat As ToolStripStatusLabel, ByVal ca As Button) As Boolean

        Dim colinfo, sourcecoltype As String
        Dim tabx As Short
        Dim colnum As Short = 0

        get_load_column_types = False
        Select Case load_options.source_type
            Case "T", "Q"
                If load_options.source_type = "T" Then
                    colinfo = load_options.source_tname
                Else
                    colinfo = "(" & load_options.querytext & ")"
                End If

                tabx = get_colinfo(source_db, colinfo, "", "", "", "", "", stat, ca, False, False, False, "", Nothing, False, "T", True, "")
                If stat IsNot Nothing Then stat.Text = ""
                If tabx = 0 Then
                    'couldn't fetch sql description
                    Return False
                End If
                If tabinfo(tabx).cols.Count = 0 Then
                    Return False
                End If
                numcols_source = tabinfo(tabx).cols.Count
                ReDim coltypes(numcols_source)
                ReDim colnull(numcols_source)

                colnum = 0
                For Each c As column_type In tabinfo(tabx).cols
                    colnum += 1
                    If load_options.type_mapping <> "" Then
                        sourcecoltype = convert_coltype_from_mapping(c.type, load_options.type_mapping)
                    Else
                        sourcecoltype = ""
                    End If
                    If sourcecoltype = "" Then sourcecoltype = convert_coltype(source_db.db_group, target_db.db_group, c.type)
                    If c.type = "SMALLINT" Then c.len_Renamed = 3
                    If sourcecoltype.Contains("(") Then
                        coltypes(colnum) = sourcecoltype
                    Else
                        coltypes(colnum) = format_col_type_new(target_db, sourcecoltype, c.len_Renamed, c.dscale)
                    End If
                    colnull(colnum) = c.nulls = "Y"
                Next
            Case "F", "X"
                get_file_datatypes(load_options.filename, load_options.delim, load_options.sdelim, coltypes, colnull, numcols_source, xa, xw, xs, stat, ca, xwI, load_options.xl_use_native)
        End Select

        get_load_column_types = True

Exiting:
        Return get_load_column_types


    End Function

    Private Sub get_file_datatypes(ByRef fname As String, ByVal delim As String, ByRef sdelim As String, ByRef DataType() As String, ByRef DataNull() As Boolean, ByRef numcols As Short, ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByRef xs As Microsoft.Office.Interop.Excel.Worksheet, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, Optional ByRef xwI As Syncfusion.XlsIO.IWorkbook = Nothing, Optional ByVal xlnative As Boolean = False)

        Dim data_values(1) As String
        Dim data_lines(1) As Integer
        Dim data_dec(1) As Short
        Dim data_char(1) As String
        Dim cstring As String = ""
        Dim numrows_to_test As Integer
        Dim infile As Short = 0
        Dim inputline As String = ""
        Dim gotdata As Boolean = False
        Dim xlalreadyopen As Boolean = False
        Dim xr As Integer = 0
        Dim xc As Short = 0
        Dim linecount As Integer = 0
        Dim vxl As Object
        Dim numrows As Integer = 0
        Dim dlen As Integer = 0
        Dim dec As Short = 0
        Dim xl_erow As Integer = 0
        Dim xl_ecol As Short = 0
        Dim dlmsg As String
        Dim xsI As Syncfusion.XlsIO.IWorksheet = Nothing
        ReDim Preserve data_char(1)

        On Error GoTo ErrorHandler

        If delim = "" Then delim = ","
        delim = load_delim_decode(delim)
        If fname = "" Then Exit Sub
        numrows_to_test = load_options.create_scan_rows
        If numrows_to_test = -1 Then
            If load_options.source_type = "F" Then
                numrows_to_test = Get_Setting("Settings", "LoadFileScan", "1000", False, False)
            Else
                numrows_to_test = Get_Setting("Settings", "LoadXLScan", "100", False, False)
            End If
        End If
        If ModDocLoc.IsDLFile(fname) Then
            dlmsg = ""
            fname = ModDocLoc.DLGetFileFromRepository(fname, dlmsg, False)
            If dlmsg <> "" Then Exit Sub
        End If
        If fileexists(fname, True) = False Then Exit Sub
        If load_options.source_type = "F" Then
            infile = FreeFile()
            FileOpen(infile, fname, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Else
            CultureSet()
            xlalreadyopen = True
            If xlnative Then
                xsI = excel_open_sheet(xwI, load_options.sheetname, errmsg)
                If errmsg <> "" Then
                    GoTo Exiting2
                End If
            Else
                xs = excel_open_file(load_options.local_filename, load_options.sheetname, xa, xw, False, False, load_options.xl_readonly)
                If errmsg <> "" Then
                    GoTo Exiting2
                End If
            End If
            xr = load_options.xl_start_row
            xc = load_options.xl_start_col
            xl_erow = load_options.xl_end_row
            xl_ecol = load_options.xl_end_col
            If xr = 0 Or xc = 0 Or xl_erow = 0 Or xl_ecol = 0 Then
                xr = 1 : xc = 1
                If xlnative Then
                    xl_erow = xsI.Range.LastRow
                    xl_ecol = xsI.Range.LastColumn
                Else
                    vxl = xs.Cells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell)
                    xl_erow = vxl.row
                    xl_ecol = vxl.Column
                End If
                If xl_erow = 0 Then xl_erow = 1
                If xl_ecol = 0 Then xl_ecol = 1
            End If
            numcols = xl_ecol - xc + 1
        End If

        linecount = 0
        abort = False
        If Not (ca Is Nothing) Then ca.Enabled = True
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        gotdata = True
        Do
            If load_options.source_type = "F" Then
                If EOF(infile) Then Exit Do
                inputline = LineInput(infile)
                If linecount = 0 Then numcols = count_char(inputline, delim) + 1
            Else
                If linecount + xr - 1 >= xl_erow Then Exit Do
            End If
            If linecount = 0 Then
                ReDim data_values(numcols)
                ReDim data_char(numcols)
                ReDim data_lines(numcols)
                ReDim data_dec(numcols)
                ReDim DataType(numcols)
                ReDim DataNull(numcols)
                For numrows = 1 To numcols
                    data_char(numrows) = ""
                    data_lines(numrows) = 1
                    data_dec(numrows) = 0
                    DataNull(numrows) = False
                Next
            End If
            linecount = linecount + 1
            If linecount Mod 10 = 0 Then
                If Not (stat Is Nothing) Then stat.Text = "Scanning file for information on data types. " & linecount & " rows processed so far"
                Windows.Forms.Application.DoEvents()
                If abort Then Exit Do
            End If
            If load_options.source_type = "F" Then
                numrows = splitup_line_simple(inputline, delim, numcols, data_values, True, False, False, False, sdelim, False, False, False)
                If linecount = 1 Then numcols = numrows
                If linecount > numrows_to_test And numrows_to_test <> 0 Then gotdata = False : Exit Do
            Else
                If xlnative Then
                    For numrows = 1 To numcols
                        vxl = xsI.Range(linecount + xr - 1, numrows + xc - 1).Value
                        If vxl Is Nothing Then
                            data_values(numrows) = Nothing
                        Else
                            data_values(numrows) = vxl.ToString
                        End If
                    Next
                    If linecount > numrows_to_test And numrows_to_test <> 0 Then gotdata = False : Exit Do
                Else
                    For numrows = 1 To numcols
                        vxl = xs.Cells(linecount + xr - 1, numrows + xc - 1).text
                        If vxl Is Nothing Then
                            data_values(numrows) = Nothing
                        Else
                            data_values(numrows) = vxl.ToString
                        End If
                    Next
                    If linecount > numrows_to_test And numrows_to_test <> 0 Then Exit Do
                End If
            End If
            If load_options.fileheader And linecount = 1 Then Continue Do
            If linecount < load_options.startrow Then Continue Do

            For numrows = 1 To numcols
                data_values(numrows) = removechar(data_values(numrows), load_options.sdelim, False)
                get_val_datatype(data_values(numrows), cstring, dlen, dec)
                'set data type
                If cstring <> "" Then
                    If (data_char(numrows) = "") Then
                        data_char(numrows) = cstring
                    Else
                        Select Case cstring
                            Case "N"
                            Case "C" : data_char(numrows) = "C"
                            Case "D"
                        End Select
                    End If
                End If
                'set length and decimals
                If dlen > data_lines(numrows) Then data_lines(numrows) = dlen
                If dec > data_dec(numrows) Then data_dec(numrows) = dec
                If data_values(numrows) = "" Then
                    If load_options.nullifblank Then DataNull(numrows) = True
                Else
                    If isnullstring(data_values(numrows)) Then DataNull(numrows) = True
                End If
            Next
        Loop
        ReDim DataType(numcols)
        For numrows = 1 To numcols
            If data_char(numrows) = "" Then
                data_char(numrows) = "C"
                data_lines(numrows) = 8
            End If
            DataType(numrows) = get_datatype(load_options.db, data_char(numrows), data_lines(numrows), data_dec(numrows), Not gotdata)
        Next

Exiting:
        On Error Resume Next
        FileClose(infile)
        If Not (stat Is Nothing) Then stat.Text = ""
        If Not (ca Is Nothing) Then ca.Enabled = False
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If xlalreadyopen Then
            CultureReset()
        End If
        Exit Sub

Exiting2:
        err_msg(errmsg)
        GoTo Exiting

ErrorHandler:
        err_msg_simple("get_file_datatypes", Err.Description, "")
        Resume Exiting

    End Sub

    Public Sub load_open_excel(ByRef xa As Microsoft.Office.Interop.Excel.Application, ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByRef xs As Microsoft.Office.Interop.Excel.Worksheet)

        Dim k As Short
        Dim msg As String = ""

        On Error Resume Next

        xa = Nothing
        xa = get_excel_application(msg, False)
        If msg <> "" Then err_msg(msg) : Exit Sub
        If xlfirsttime Then xlalreadyopen = True


        If dbug Then mod_trace("Excel already active")
        xlfirsttime = False
        If Not (xw Is Nothing) Then
            If StrComp(xw.FullName, ModExport.export_options.filename, CompareMethod.Text) <> 0 Then
                If dbug Then mod_trace("Closing Excel file", xw.FullName)
                xw.Close()
                xw = Nothing
            End If
        End If

        For k = 1 To xa.Workbooks.Count
            If StrComp(xa.Workbooks(k).FullName, ModExport.export_options.filename, CompareMethod.Text) = 0 Then
                If dbug Then mod_trace("Linking to open excel file", ModExport.export_options.filename)
                xw = xa.Workbooks(k)
                Exit For
            End If
        Next

        If xw Is Nothing Then
            If dbug Then mod_trace("Opening excel file", ModExport.export_options.filename)
            xw = xa.Workbooks.Open(ModExport.export_options.filename)
        End If

        If ModExport.export_options.sheetname <> "" Then
            For Each xs In xw.Sheets
                If StrComp(xs.Name, ModExport.export_options.sheetname, CompareMethod.Text) = 0 Then
                    Exit For
                End If
            Next
        Else
            xs = xw.ActiveSheet
        End If
        If xs Is Nothing Then errmsg = "Unable to find sheet"
        If ModExport.export_options.sheetname <> "" And ModExport.export_options.sheetname <> xs.Name Then
            xs.Name = ModExport.export_options.sheetname
        End If

    End Sub

    Public Function unused_load_set_options(ByVal load_options As AQTLoadOptions, ByVal s As String) As String

        On Error GoTo ErrorHandler
        Dim pos As Short = 0
        Dim w1, w2, w3 As String
        Dim errmsg As String = ""

        w1 = "" : w2 = "" : w3 = ""

        If VB.Left(s, 10) = "--aqt load" Then
            s = Mid(s, 12)
        Else
            Return "Not an AQT load spec"
        End If

        load_options.SetDefaults()
        splitup_line(s, ",", True, True)
        For pos = 1 To words_count
            split_two(words(pos), "=", w1, w2, True)
            Select Case w1
                Case "dbs" : load_options.dbname = w2
                Case "tab" : load_options.Tname = w2
                Case "tabcols" : load_options.column_spec = removebrak(w2)
                Case "tabcols_types" : load_options.column_spec_types = removebrak(w2)
                Case "tabcols_lens"  'no longer used
                Case "tabcols_nulls" : load_options.column_null = removebrak(w2)
                Case "nullifblank" : load_options.nullifblank = (LCase(w2) <> "n")
                Case "todate" : load_options.todate = (LCase(w2) <> "n")
                Case "source"
                    Select Case w2
                        Case "file" : load_options.source_type = "F"
                        Case "excel" : load_options.source_type = "X"
                        Case "table" : load_options.source_type = "T"
                        Case "query" : load_options.source_type = "Q"
                    End Select
                Case "loadcols" : load_options.load_spec = removebrak(w2)
                Case "loadcols_names" : load_options.load_spec_names = removebrak(w2)
                Case "loadcols_types" : load_options.load_spec_types = removebrak(w2)
                Case "filename" : load_options.filename = w2 : load_options.local_filename = w2
                Case "fileheader" : load_options.fileheader = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "ignoreblank" : load_options.ignoreblank = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "sdelim" : load_options.sdelim = batch_delim_decode(w2)
                Case "fromtab" : load_options.source_tname = w2
                Case "fromdbs" : load_options.source_dbname = w2
                Case "sheet" : load_options.sheetname = w2
                Case "startrow" : load_options.startrow = Val(w2)
                Case "numrows" : load_options.numrows = Val(w2)
                Case "dupfile" : If w2 <> "" Then load_options.dupfile = w2
                Case "errorfile" : If w2 <> "" Then load_options.errorfile = w2
                Case "reportfile" : If w2 <> "" Then load_options.reportfile = w2
                Case "dupcont" : load_options.dup_continue = CBool(w2)
                Case "dupstopafter" : load_options.dup_stopafter = Val(w2)
                Case "dupcommit" : load_options.dup_commit = CBool(w2)
                Case "errcont" : load_options.err_continue = CShort(w2)
                Case "errstopafter" : load_options.err_stopafter = Val(w2)
                Case "errcommit" : load_options.err_commit = CBool(w2)
                Case "xl_srow" : load_options.xl_start_row = Val(w2)
                Case "xl_scol" : load_options.xl_start_col = Val(w2)
                Case "xl_erow" : load_options.xl_end_row = Val(w2)
                Case "xl_ecol" : load_options.xl_end_col = Val(w2)
                Case "querytext" : w2 = Replace(w2, "&dquote.", Chr(34)) : load_options.querytext = w2
                Case "commitrows" : load_options.rows_before_commit = Val(w2)
                Case "delim" : load_options.delim = batch_delim_decode(w2)
                Case "tabcreate" : load_options.create_table = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "tabprompt" : load_options.create_table_prompt = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "tabspace" : load_options.tablespace_name = w2
                Case "tabdrop" : load_options.drop_table = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "imode" : load_options.insert_mode = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "umode" : load_options.update_mode = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "script" : load_options.gen_script = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "del" : load_options.delete_contents = (StrComp(w2, "y", CompareMethod.Text) = 0)
                Case "mode" : load_options.Mode = load_unformat_mode(w2)
                Case "pk" : load_options.update_pk = removebrak(w2)
                Case "ident" : load_options.identity_insert = is_yes(w2)
                Case Else : errmsg = "Unknown parameter: " & w1
            End Select
        Next

Exiting:
        Return errmsg

ErrorHandler:
        err_msg_simple("load_set_options", Err.Description, "")
        GoTo Exiting

    End Function

    Public Function unused_load_save_settings() As String

        Dim s, temps As String

        s = "--aqt load"
        s &= ",dbs=" & load_options.dbname
        s &= ",tab=" & load_options.Tname

        If load_options.column_spec <> "" Then s &= ",tabcols=(" & load_options.column_spec & ")"
        If load_options.column_spec_types <> "" Then s &= ",tabcols_types=(" & load_options.column_spec_types & ")"
        If load_options.column_null <> "" And (load_options.create_table) Then s &= ",tabcols_nulls=(" & load_options.column_null & ")"
        If Not load_options.nullifblank Then s &= ",nullifblank=" & IIf(load_options.nullifblank, "y", "n")
        If Not load_options.todate Then s &= ",todate=" & IIf(load_options.todate, "y", "n")
        Select Case load_options.source_type
            Case "F"
                s &= ",source=file"
                s &= ",filename=" & load_options.filename
                If load_options.fileheader Then s &= ",fileheader=" & IIf(load_options.fileheader, "y", "n")
                If load_options.ignoreblank Then s &= ",ignoreblank=y"
                s &= ",delim=" & batch_delim_encode(load_options.delim)
                If load_options.sdelim <> Chr(34) Then s &= ",sdelim=" & batch_delim_encode(load_options.sdelim)
            Case "X"
                s &= ",source=excel"
                s &= ",filename=" & load_options.filename
                If load_options.fileheader Then s &= ",fileheader=" & IIf(load_options.fileheader, "y", "n")
                s &= ",sheet=" & load_options.sheetname
                s &= ",xl_srow=" & CStr(load_options.xl_start_row)
                s &= ",xl_scol=" & CStr(load_options.xl_start_col)
                s &= ",xl_erow=" & CStr(load_options.xl_end_row)
                s &= ",xl_ecol=" & CStr(load_options.xl_end_col)
            Case "T"
                s &= ",source=table"
                s &= ",fromdbs=" & load_options.source_dbname
                s &= ",fromtab=" & load_options.source_tname
            Case "Q"
                s &= ",source=query"
                temps = clean_text(load_options.querytext, 10000)
                temps = Replace(temps, Chr(34), "&dquote.")
                s &= ",querytext=" & Chr(34) & temps & Chr(34)
                s &= ",fromdbs=" & load_options.source_dbname
        End Select
        If load_options.load_spec <> "" Then s &= ",loadcols=(" & load_options.load_spec & ")"
        If load_options.load_spec_names <> "" Then s &= ",loadcols_names=(" & load_options.load_spec_names & ")"
        If load_options.load_spec_types <> "" Then s &= ",loadcols_types=(" & load_options.load_spec_types & ")"
        If load_options.startrow > 1 Then s &= ",startrow=" & load_options.startrow
        If load_options.numrows > 0 Then s &= ",numrows=" & load_options.numrows
        If load_options.rows_before_commit <> 1 Then s &= ",commitrows=" & load_options.rows_before_commit
        If load_options.dupfile <> opt.defdir.value & "\load_dups.csv" Then s &= ",dupfile=" & load_options.dupfile
        If load_options.errorfile <> opt.defdir.value & "\load_errors.csv" Then s &= ",errorfile=" & load_options.errorfile
        If load_options.reportfile <> opt.defdir.value & "\load_report.csv" Then s &= ",reportfile=" & load_options.reportfile
        If Not load_options.dup_continue Then s &= ",dupcont=" & load_options.dup_continue
        If load_options.dup_stopafter <> 20 Then s &= ",dupstopafter=" & load_options.dup_stopafter
        If Not load_options.dup_commit Then s &= ",dupcommit=" & load_options.dup_commit
        If load_options.err_continue Then s &= ",errcont=" & load_options.err_continue
        If load_options.err_stopafter <> 20 Then s &= ",errstopafter=" & load_options.err_stopafter
        If Not load_options.err_commit Then s &= ",errcommit=" & load_options.err_commit
        If load_options.create_table Then s &= ",tabcreate=" & IIf(load_options.create_table, "y", "n")
        If Not load_options.create_table_prompt Then s &= ",tabprompt=" & IIf(load_options.create_table_prompt, "y", "n")
        If load_options.tablespace_name <> "" Then s &= ",tabspace=" & load_options.tablespace_name
        If load_options.drop_table Then s &= ",tabdrop=" & IIf(load_options.drop_table, "y", "n")
        If load_options.insert_mode Then s &= ",imode=y"
        If load_options.update_mode Then s &= ",umode=y"
        If (load_options.insert_mode Or load_options.update_mode) And load_options.gen_script Then s &= ",script=y"
        If load_options.delete_contents Then s &= ",del=y"
        If load_options.Mode <> 0 Then s &= ",mode=" & load_format_mode(load_options.Mode)
        If load_options.update_pk <> "" Then s &= ",pk=(" & load_options.update_pk & ")"
        If load_options.identity_insert Then s &= ",ident=y"

        Return s

    End Function

    Public Function load_setvalue(ByVal loadspec As String, ByRef data_array() As String, ByRef data_array_size As Short, ByVal lineno As Integer) As String

        Dim numets, i, numk As Short
        Dim strval As String
        Dim words(10) As String
        Dim prestring As String = ""
        Dim datval As String = ""
        numets = 0
        init_array(words)
        numk = 0
        strval = ""
        Dim lastfound As Short = 0
        Dim prefn As Short = 0
        Dim whereby As String = ""
        Dim orig_val As String = ""

        strval = loadspec
        lastfound = InStr(strval, "<")
        Do Until lastfound = 0
            prefn = InStr(lastfound, strval, ">")
            If prefn = 0 Then Exit Do
            whereby = Mid(strval, lastfound + 1, prefn - lastfound - 1)
            If InStr(whereby, ":") = 0 Then
                prestring = whereby
                numk = 1
            Else
                numk = splitup_line_simple(whereby, ":", 10, words, True, False, False, False, "", False, False, False)
                prestring = words(1)
            End If
            numets = CShort(Val(prestring))
            If numets > 0 And numets <= data_array_size Then
                datval = data_array(numets)
            Else
                If prestring = "n" Then
                    datval = lineno.ToString
                Else
                    datval = ""
                End If
            End If
            orig_val = datval
            For i = 2 To numk
                prestring = words(i)
                If Len(prestring) > 0 Then
                    datval = dofunc(datval, prestring, orig_val)
                End If
            Next
            strval = Left(strval, lastfound - 1) & datval & Mid(strval, prefn + 1)
            lastfound = InStr(lastfound + Len(datval), strval, "<")
        Loop

        Return strval

    End Function


    Public Sub load_show_msg(ByRef res As String, ByRef load_rc As Integer)

        If Not (res = "Load cancelled" Or res = "") Then
            If (load_rc = vbExclamation Or load_rc = vbCritical) And FileSize(load_options.reportfile) > 0 Then
                If MsgBox(res & vbCrLf & "Do you want to view the error report (see the Error Handling tab for the error reports)?", load_rc + vbYesNo) = MsgBoxResult.Yes Then
                    edit_file(load_options.reportfile)
                End If
            Else
                MsgBox(res, load_rc)
            End If
        End If

    End Sub

    Public Sub CloseWB(ByRef xa As Microsoft.Office.Interop.Excel.Application, wbFileName As String)
        Try
            If Not xa Is Nothing Then
                CultureSet()
                For Each exWb As Microsoft.Office.Interop.Excel.Workbook In xa.Workbooks
                    If StrComp(exWb.FullName, wbFileName, vbTextCompare) = 0 Then
                        exWb.Close()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            err_msg_simple("ModLoad > CloseWB: ", ex.Message, "")
        End Try
        CultureReset()
    End Sub


    Private Function check_oracle_numtype(ByVal numcols As Integer, ByVal lenlist() As Integer, ByVal typelist() As String) As Boolean

        Dim j As Integer
        Try
            j = CType(numcols, Short)
            j = minI(j, typelist.GetUpperBound(0))
            numcols = j
            j = CType(j, Short)
            j = minI(j, lenlist.GetUpperBound(0))
            For i As Integer = 1 To j
                If typelist(i) = "N" And lenlist(i) = 0 Then Return True
            Next
        Catch ex As Exception
            err_msg_debug("check_oracle_numtype", ex.Message, "")
        End Try
        Return False

    End Function

    Friend Function excel_get_lastrow(ByVal xsI As Syncfusion.XlsIO.IWorksheet) As Integer
        Try
            If xsI Is Nothing Then Return 1
            Return xsI.Range.LastRow
        Catch ex As Exception
            err_msg_debug("excel_get_lastrow1", ex.Message, "")
            Return 1
        End Try
    End Function

    Private Function excel_get_lastrow(ByVal xs As Microsoft.Office.Interop.Excel.Worksheet) As Integer
        Try
            If xs Is Nothing Then Return 1
            Return xs.Cells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Row
        Catch ex As Exception
            err_msg_debug("excel_get_lastrow2", ex.Message, "")
            Return 1
        End Try
    End Function

    Friend Function excel_get_lastcol(ByVal xsI As Syncfusion.XlsIO.IWorksheet) As Integer
        Try
            If xsI Is Nothing Then Return 1
            Return xsI.Range.LastColumn
        Catch ex As Exception
            err_msg_debug("excel_get_lastcol1", ex.Message, "")
            Return 1
        End Try
    End Function

    Private Function excel_get_lastcol(ByVal xs As Microsoft.Office.Interop.Excel.Worksheet) As Integer
        Try
            If xs Is Nothing Then Return 1
            Return xs.Cells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Column
        Catch ex As Exception
            err_msg_debug("excel_get_lastcol2", ex.Message, "")
            Return 1
        End Try
    End Function

    Sub excel_check_startend_rowcol(load_options As AQTLoadOptions, xs As Microsoft.Office.Interop.Excel.Worksheet, xsi As Syncfusion.XlsIO.IWorksheet)

        If load_options.xl_start_row = 0 Then load_options.xl_start_row = 1
        If load_options.xl_start_col = 0 Then load_options.xl_start_col = 1

        If load_options.xl_end_row = 0 Then
            If load_options.xl_use_native Then
                load_options.xl_end_row = excel_get_lastrow(xsi)
            Else
                load_options.xl_end_row = excel_get_lastrow(xs)
            End If
        End If

        If load_options.xl_end_col = 0 Then
            If load_options.xl_use_native Then
                load_options.xl_end_col = excel_get_lastcol(xsi)
            Else
                load_options.xl_end_col = excel_get_lastcol(xs)
            End If
        End If

    End Sub

    Public Function load_data_replace_tname(db As AQTDatabase, filename As String, fullname As String) As String

        Dim tname As String = ""
        Dim dbname As String = "", creator As String = ""
        split_tabname(db, fullname, tname, creator, False, "", "")
        If db IsNot Nothing Then
            dbname = db.basename
        End If
        Return load_data_replace_tname(filename, creator, tname, dbname)

    End Function

    Public Function load_data_replace_tname(filename As String, tname As String, creator As String, dbname As String) As String
        filename = Replace(filename, "<tname>", tname)
        filename = Replace(filename, "<table>", tname)
        filename = Replace(filename, "<creator>", creator)
        filename = Replace(filename, "<schema>", creator)
        filename = Replace(filename, "<dbname>", dbname)
        filename = Replace(filename, "<date>", Now.ToString("yyyyMMdd"))
        filename = Replace(filename, "<time>", Now.ToString("HHmmss"))
        Return filename
    End Function

    Public Function load_replace_mask(mask As String, schema As String, tname As String) As String

        Dim tempstr As String = ""
        Dim masktext As String

        Dim temp(2) As String
        temp(1) = schema
        temp(2) = tname
        masktext = Replace(mask, "<schema", "<1")
        masktext = Replace(masktext, "<name", "<2")
        tempstr = load_setvalue(masktext, temp, 2, 0)
        If tempstr = "" Then tempstr = tname

        Return tempstr

    End Function

    Function load_data_mult(TableList As Collection, loadmult As AQTLoadOptionsMult, stat As ToolStripStatusLabel, target_coll As Collection, loadstat As ToolStripStatusLabel) As String

        Try

            Dim restore_val As AQTLoadOptions = load_options 'keep a copy of the current default load options
            Dim numloads As Integer = 0
            Dim numerr As Integer = 0
            Dim numerrstatus As Integer = 0
            Dim summaryres As String = ""
            abort = False
            Dim iretcode As Short = 0
            Dim report_part As String = file_ext(loadmult.report_filename)
            Create_Dir_If_Doesnt_Exist(report_part)
            Dim errmsg As String = loadmult.InitializeReport
            If errmsg <> "" Then Return errmsg
            errmsg = loadmult.SetDatabases
            If errmsg <> "" Then Return errmsg
            Dim mult_options As AQTLoadOptions

            mult_options = New AQTLoadOptions(True)
            mult_options.FromString(loadmult.loadopts, False)
            If loadmult.create_table_mode And target_coll Is Nothing Then target_coll = loadmult.GetTargetColl(True)
            If TableList Is Nothing Then
                Dim TableListS As Collection = load_data_mult_get_table_list(loadmult, stat)
                TableList = New Collection
                'copy strings to objects
                For Each vv As String In TableListS
                    Dim o As New AQTMultObjects.objlist
                    o.objname = vv
                    TableList.Add(o)
                Next
            End If

            'load each object in the list
            For Each vvv As AQTMultObjects.objlist In TableList
                If Module1.abort Then loadmult.ReportAborted() : Exit For
                If Module1.pause Then Exit For
                Dim l1 As New AQTLoadOptions(False)
                l1 = DirectCast(mult_options.Clone(), AQTLoadOptions)
                load_data_set_load_options(loadmult, l1, vvv.objname, target_coll)
                If vvv.dr IsNot Nothing Then
                    Dim dr As Xceed.Grid.DataRow = vvv.dr
                    dr.Tag = l1
                    dr.Cells(3).Value = "Running load....."
                    dr.Cells(3).BackColor = Color.LightGreen
                    dr.Cells(3).ResetForeColor()
                    dr.BringIntoView()
                    dr = Nothing
                End If
                Sleep(5000)
                loadmult.ReportBeforeLoad(l1, stat)
                load_options = l1
                Dim mult_srv As String = ""
                Dim mult_button As Button = Nothing
                Dim ldres As String
                ldres = interpret_aqtcomm_load(mult_srv, loadstat, mult_button, summaryres, iretcode)
                loadmult.ReportAfterLoad(l1, summaryres)
                numloads = numloads + 1
                Dim myerr As Boolean = iretcode = vbExclamation Or iretcode = vbCritical
                Dim ab As Boolean = summaryres.Contains("aborted")
                If myerr Then numerr += 1
                If ab Then numerrstatus += 1
                If vvv.dr IsNot Nothing Then
                    Dim dr As Xceed.Grid.DataRow = vvv.dr
                    dr.Tag = l1
                    If ab Then
                        ldres = "aborted"
                    Else
                        ldres = "completed"
                    End If
                    dr.Cells(3).Value = "Load " & ldres & IIf(myerr, " with errors", "")
                    dr.Cells(3).Tag = summaryres
                    dr.Cells(0).Value = False 'uncheck the checkbox on the report
                    dr.Cells(4).Value = load_options.rows_read
                    dr.Cells(5).Value = load_options.rows_loaded
                    dr.Cells(6).Value = load_options.dup_rows_written
                    dr.Cells(7).Value = load_options.error_rows_written
                    dr.Cells(4).Tag = IIf(myerr Or ab, "N", "Y")
                    If load_options.dup_rows_written <> 0 Then
                        dr.Cells(6).BackColor = Color.OrangeRed
                    Else
                        dr.Cells(6).ResetBackColor()
                    End If
                    If load_options.error_rows_written <> 0 Then
                        dr.Cells(7).BackColor = Color.OrangeRed
                    Else
                        dr.Cells(7).ResetBackColor()
                    End If
                    If myerr Then
                        dr.Cells(3).BackColor = Color.OrangeRed
                    ElseIf ab Then
                        dr.Cells(3).BackColor = Color.Orange
                    Else
                        dr.Cells(3).ResetBackColor()
                    End If
                    dr = Nothing
                End If
                DoEvents()
            Next

            loadmult.ReportComplete(numloads, numerr, numerrstatus, stat)

            If Not batchmode And Not pause Then
                Dim show_report_ok As Boolean
                Select Case loadmult.show_report_file
                    Case 0 : show_report_ok = False
                    Case 1 : show_report_ok = MsgBox("Load has completed. Do you wish to view the Report File?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                    Case 2 : show_report_ok = True
                End Select
                If show_report_ok Then show_file(loadmult.report_filename, Nothing, False)
            End If

            If Not loadstat Is Nothing Then loadstat.Text = ""
            load_options = restore_val

            Return ""

        Catch ex As Exception
            Return "Processing error at load_data_mult " & ex.Message
        End Try

    End Function


    Public Sub load_data_set_load_options(loadmult As AQTLoadOptionsMult, lo As AQTLoadOptions, objname As String, target_coll As Collection)

        Dim td As String
        lo.dbname = loadmult.dbname
        lo.source_type = loadmult.source_type
        td = load_replace_mask(loadmult.match_tables, loadmult.schema, objname)
        Dim s1 As String
        Dim s2 As String
        If loadmult.create_table_mode Then
            s1 = td
            s2 = objname
        Else
            s1 = objname
            s2 = td
        End If
        lo.Tname = get_tabname(loadmult.db, loadmult.schema, s1, True, "", False, True, "")
        Select Case loadmult.source_type
            Case "T"
                lo.source_dbname = loadmult.source_dbname
                lo.source_tname = get_tabname(loadmult.source_db, loadmult.source_schema, s2, True, "", False, False, "")
            Case "F"
                lo.filename = remove_last_char(loadmult.directory, "\") & "\" & s2 & "." & loadmult.filetype
                lo.fileheader = loadmult.first_line_has_colnames
                lo.delim = loadmult.delim
            Case Else
                lo.filename = loadmult.excel_filename
                lo.sheetname = s2
                lo.fileheader = loadmult.first_line_has_colnames
        End Select
        If loadmult.create_table_mode Then
            If collection_contains_value(target_coll, s1) Then
                lo.create_table = lo.drop_table
            Else
                lo.create_table = True
                lo.delete_contents = False
            End If
        End If
    End Sub

    Public Function load_data_mult_get_table_list(loadmult As AQTLoadOptionsMult, statmsg As ToolStripStatusLabel) As Collection

        Dim TableList As New Collection

        Try

            Dim TableListPS As Collection

            If loadmult.create_table_mode Then
                Select Case loadmult.source_type
                    Case "T" 'source is a collection of tables
                        TableListPS = loadmult.GetSourceColl(True)
                    Case "F" 'source is a collection of files in a directory
                        TableListPS = loadmult.GetFilesInDirectory
                    Case Else 'source is a collection of worksheets within a workbook
                        TableListPS = loadmult.GetWorksheetsInExcelFile(statmsg)
                End Select
            Else
                TableListPS = loadmult.GetTargetColl(True)
            End If
            For Each s As String In TableListPS
                If matches_filter(loadmult.filter, s) Then
                    If loadmult.ShowTable(s) Then TableList.Add(s)
                End If
            Next

        Catch

        End Try

        Return TableList

    End Function

    Public Function convert_coltype_from_mapping(coltype As String, mapping As String) As String

        Dim s1, s2 As String
        Dim acol As String
        Dim rtn As String = ""
        s1 = ""
        s2 = ""

        Try

            If mapping = "" Then GoTo Exiting
            'get required column type
            For Each acol In splitup_line_coll(mapping, ",", True, False, False, "", False, False, False, False)
                split_two(acol, "->", s1, s2, True)
                If s1.ToLower = coltype.ToLower Then
                    rtn = s2
                    Exit For
                End If
            Next

        Catch

        End Try

Exiting:
        Return rtn

    End Function


End Module
