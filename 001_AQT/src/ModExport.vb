' Holds the shared export settings and the helpers used around an export. These helpers substitute
' placeholders in text and file names, and check before writing whether the target file or Excel
' worksheet already exists. They also reset options to defaults and write the HTML style block, a
' DTD skeleton and the HTML page header. export_set_defaults creates export_options when it is
' Nothing, and export_set_defaults_html creates the four style entries, so they run before code
' that reads these values. get_data_file_htmlheader writes through a StreamWriter the caller has
' opened, and it ends with the table and its first row still open.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.LEXI


Partial Module ModExport
    Public is_output_stmt As Boolean
    Public export_filename As String
    Public export_result As String
    Public dbainsertc_colnames As String

    Public export_options As export_options_type
    Public output_html_options As output_html_options_type
    ''' <summary>
    ''' Bounds 0 to 3 give four entries, which get_data_file_gen_htmlstyle maps in order to BODY,
    ''' TH, .oddrows and .evenrows.
    ''' </summary>
    Public output_html_style_options(3) As output_html_style_options_type

    Public export_csv As Collection
    Public export_excel As Collection
    Public export_insert As Collection
    Public export_html As Collection
    Public export_xml As Collection
    Public export_fixed As Collection

    ''' <summary>
    ''' Substitutes the export placeholders in t: &lt;blank&gt; becomes nothing, so a text of just
    ''' "&lt;blank&gt;" yields an empty string. For example, "&lt;numrows&gt; rows" with nr = 12
    ''' gives "12 rows". &lt;sql&gt; is replaced before &lt;sqlc&gt;, and the two cannot collide,
    ''' because "&lt;sql&gt;" does not match inside "&lt;sqlc&gt;".
    ''' </summary>
    Public Function export_replace_text(ByRef t As String, ByRef nr As Integer) As String
        Dim s As String
        s = t
        s = Replace(s, "<blank>", "")
        s = Replace(s, "<numrows>", nr)
        s = Replace(s, "<sql>", export_options.query_sql)
        ' clean_text3 is called only when the placeholder is actually present.
        If (InStr(s, "<sqlc>") > 0) Then
            s = Replace(s, "<sqlc>", clean_text3(export_options.query_sql, 0, False))
        End If
        export_replace_text = s
    End Function
    ''' <summary>
    ''' Returns an empty string when the export may proceed, otherwise the reason it may not. In
    ''' online mode the reason is also shown in a message box. Existence is only checked when none
    ''' of append, overwrite or newfile is set.
    ''' </summary>
    Public Function check_file(ByRef onlinemode As Boolean) As String
        Dim msg As String
        Dim fname As String
        Dim msg_batch As String = " or specify a FILEMODE of APPEND, REPLACE or NEW"
        Dim msg_online As String = " or specify Replace, Append or Create New"
        Dim exists As Boolean
        Dim errtext As String
        Dim engine As ExcelEngine
        Dim xlapp As IApplication
        Dim wb As IWorkbook
        Dim xlerr As String
        Dim xlwb_open As Boolean
        Dim excel_app As Microsoft.Office.Interop.Excel.Application
        Dim excel_wb As Microsoft.Office.Interop.Excel.Workbook
        Try
            msg = ""
            fname = export_options.filename
            ' When newfile is set, the block below is skipped, so this message becomes the result.
            ' Excel exports (delim "X") are exempt from this conflict.
            If IsDLFile(fname) And export_options.newfile And export_options.delim <> "X" Then
                msg = "Cannot specify Create New with a Document Locator file"
                If onlinemode Then MsgBox(msg)
            End If
            If Not export_options.append And Not export_options.overwrite And Not export_options.newfile Then
                ' A name with <schema> or <table> resolves to a different file per table, so no
                ' single name can be checked for existence. The test ignores case.
                If InStr(1, fname, "<table>", CompareMethod.Text) > 0 Or InStr(1, fname, "<schema>", CompareMethod.Text) > 0 Then
                    msg = "When your file name contains <schema> or <table>, you must specify either Replace or Append"
                    If onlinemode Then MsgBox(msg)
                    Exit Try
                End If
                errtext = ""
                If IsDLFile(fname) Then
                    ' DLFileExists reports failure through errmsg, not errtext.
                    exists = DLFileExists(fname, errmsg)
                    If errmsg <> "" Then
                        msg = "Unable to access Document Locator repository"
                        If onlinemode Then MsgBox(msg)
                        Exit Try
                    End If
                Else
                    exists = fileexists(fname, True)
                End If
                ' For Excel exports, an existing file is not a conflict by itself. Only an
                ' existing worksheet of the same name is, and a missing file produces no message.
                If export_options.delim = "X" Then
                    If exists Then
                        If IsDLFile(fname) Then
                            ' fname is replaced with the local copy fetched from the repository,
                            ' so the workbook open below reads that copy.
                            fname = DLGetFileFromRepository(fname, errmsg, False)
                            If errmsg <> "" Then
                                msg = "Unable to get file from Document Locator repository"
                                If onlinemode Then MsgBox(msg)
                                Exit Try
                            End If
                        End If
                        ' Two routes check for the sheet: the XlsIO engine when native export is
                        ' chosen, otherwise Excel automation through interop.
                        If export_options.xl_native_export Then
                            wb = Nothing
                            engine = New ExcelEngine
                            xlapp = engine.Excel
                            excel_open_workbook(fname, xlapp, wb, errtext, Nothing, Nothing, False)
                            ' If the workbook could not be opened, exists keeps its True value
                            ' from the file check, so the sheet message below is still produced.
                            If errtext = "" Then exists = xl_sheet_exists(wb, export_options.sheetname)
                            If wb IsNot Nothing Then wb.Close()
                            engine.Dispose()
                        Else
                            excel_wb = Nothing
                            xlerr = ""
                            excel_app = get_excel_application(xlerr, False)
                            If xlerr = "" Then
                                errtext = excel_open_workbook(fname, excel_app, excel_wb, xlwb_open, False)
                                If errtext = "" Then exists = xl_sheet_exists(excel_wb, export_options.sheetname)
                                ' The workbook is closed only when xlwb_open is False, so a
                                ' workbook reported as already open is left open.
                                If excel_wb IsNot Nothing And Not xlwb_open Then excel_wb.Close()
                            End If
                        End If
                        If exists Then
                            errtext = "Worksheet """ & export_options.sheetname & """ already exists." & vbCrLf & "Specify a different sheet name,"
                            If onlinemode Then
                                msg = errtext & msg_online
                            Else
                                msg = errtext & msg_batch
                            End If
                            If onlinemode Then MsgBox(msg)
                        End If
                    End If
                    ' Excel exports always leave here and never reach the file-level check below.
                    Exit Try
                End If
                ' The suggestion depends on the mode. Online mode names the dialog choices, batch
                ' mode names the FILEMODE keyword values.
                If exists Then
                    errtext = "File " & fname & " already exists." & vbCrLf & "Export to a different file"
                    If onlinemode Then
                        msg = errtext & msg_online
                    Else
                        msg = errtext & msg_batch
                    End If
                    If onlinemode Then MsgBox(msg)
                End If
            End If
        Catch ex As Exception
            ' Any exception text becomes the returned message.
            msg = ex.Message
        End Try
        Return msg
    End Function
    ''' <summary>
    ''' s is passed ByVal, so the caller's string is unchanged. For example,
    ''' "c:\out\&lt;schema&gt;_&lt;table&gt;.csv" with Schema "HR" and Tname "EMP" gives
    ''' "c:\out\HR_EMP.csv". Replace is case-sensitive here.
    ''' </summary>
    Public Function export_replace_parms(ByVal s As String, ByRef Schema As String, ByRef Tname As String) As String
        s = Replace(s, "<schema>", Schema)
        s = Replace(s, "<table>", Tname)
        export_replace_parms = s
    End Function
    Public Sub export_set_defaults()
        ' An existing options object is reused and every listed field is overwritten. A new one is
        ' created only when none exists.
        If export_options Is Nothing Then export_options = New export_options_type
        export_options.delim = ","
        export_options.stringdelim = True
        ' The string delimiter defaults to a double quote character.
        export_options.stringdelimval = CStr(Chr(34))
        ' maxrows is 50 unless regtype is "R" or "X", in which case it is 0.
        If (regtype <> "R" And regtype <> "X") Then
            export_options.maxrows = 50
        Else
            export_options.maxrows = 0
        End If
        ' Default output and control-file paths are placed in the configured query directory.
        export_options.filename = opt.querydir.value & "\output.txt"
        export_options.filename_excel = "output.xls"
        export_options.append = False
        export_options.overwrite = False
        export_options.newfile = False
        export_options.outnull = "(null)"
        export_options.remdel = True
        export_options.remlf = True
        export_options.inc_colheaders = True
        export_options.colheaders = ""
        export_options.prompt = True
        export_options.start_text = ""
        export_options.end_text = ""
        export_options.user_defined_dates = False
        export_options.include_blank = False
        'New for dba stuff
        export_options.gen_ctl_file = False
        export_options.ctlfile_name = opt.querydir.value & "\output_ctl.txt"
        export_options.insert_tabname = ""
        export_options.insert_inc_cols = False
        export_options.insert_colname = ""
        export_options.insert_maxlen = 1000
        export_options.insert_todate = True
        export_options.write_as_unicode = False
        export_options.insert_stmt_delim = ";"
        export_options.sheetname = ""
        export_options.startfrom = False
        export_options.xl_fastmode = True
        export_options.startrow = 1
        export_options.startcol = 1
        export_options.xml_format = "FlatXMLDataset"
        export_options.xml_gen_dtd = False
        export_options.xml_dtd_filename = "output.dtd"
        export_options.show_blobs_as_files = False
        export_options.lob_filetype = ""
        export_options.lob_subdir = ""
        export_options.lob_prefix = "aqt"
        export_options.fastmode = False
        export_options.querycols = ""
        export_options.batchonly = False
        export_options.worksheet_password = ""
        export_options.run_macro = ""
        export_options.xl_native_export = False
        export_options.xl_native_filetype = "2007"
        export_options.replace_x00 = False
        export_options.lob_use_qualified_filenames = True
        export_options.open_with_worksheet_password = False
        export_options.export_nulls_as_space = False
        export_options.sheetname_actual = ""
        ' The HTML and style defaults are reset together with the general ones.
        export_set_defaults_html()

        'Document Locator defaults
        export_options.DLinfo = Nothing
        export_options.DL_mode = "createversion"
        export_options.DL_profile = opt.DLProfileName.value
        export_options.DL_desc = ""
        export_options.DL_keywords = ""
        export_options.DL_properties = ""
    End Sub
    ''' <summary>
    ''' Gives all four style entries the same base font, alignment and colours, then overrides the
    ''' heading entry (1) and the even-row entry (3). A style entry is created only when its slot is
    ''' Nothing.
    ''' </summary>
    Public Sub export_set_defaults_html()
        If output_html_options Is Nothing Then output_html_options = New output_html_options_type

        output_html_options.cellborder = 2
        output_html_options.cellpadding = 2
        output_html_options.cellspacing = 1
        output_html_options.styletype = 0
        output_html_options.title = ""
        output_html_options.stylefile = opt.querydir.value & "\aqt.css"

        Dim i As Short

        For i = 0 To 3
            If output_html_style_options(i) Is Nothing Then
                output_html_style_options(i) = New output_html_style_options_type
            End If
            output_html_style_options(i).fontname = opt.dbadata_fontname.value
            output_html_style_options(i).fontsize = opt.dbadata_fontsize.value
            output_html_style_options(i).alignment = "Left"
            output_html_style_options(i).fontbold = False
            output_html_style_options(i).fontitalic = False
            output_html_style_options(i).backcolor = 16777215
            output_html_style_options(i).forecolor = 0
        Next i
        'heading defaults
        output_html_style_options(1).fontsize = opt.dbadata_fontsize.value + 2
        output_html_style_options(1).alignment = "Center"
        output_html_style_options(1).backcolor = 16745090

        output_html_style_options(1).forecolor = 16777215
        'even row defaults
        output_html_style_options(3).backcolor = 12582911
    End Sub
    Public Function format_html_filename(ByRef fname As String) As String
        Dim s As String
        s = Replace(fname, ":/", "://")
        s = "file://localhost/" & Replace(fname, "\", "/")
        format_html_filename = s
    End Function
    ''' <summary>
    ''' Builds one CSS rule per style entry, each with font family, size in points, alignment and
    ''' both colours. Bold and italic lines are added only when those flags are set. With fontsize
    ''' 10, the size line reads "font-size: 10pt ;".
    ''' </summary>
    Public Function get_data_file_gen_htmlstyle() As String
        'Generates a string that's suitable for using inside a
        'style tag. 
        Dim i As Short
        Dim z As String
        Dim s As String
        z = ""
        s = ""
        For i = 0 To 3
            Select Case i
                Case 0
                    z = "BODY"
                Case 1
                    z = "TH"
                Case 2
                    z = ".oddrows"
                Case 3
                    z = ".evenrows"
            End Select
            s = s & z & " {" & vbCrLf
            s = s & "     font-family: " & output_html_style_options(i).fontname & ";" & vbCrLf
            s = s & "     font-size: " & output_html_style_options(i).fontsize & "pt ;" & vbCrLf
            If output_html_style_options(i).fontbold Then
                s = s & "     font-weight: bold; " & vbCrLf
            End If
            If output_html_style_options(i).fontitalic Then
                s = s & "     font-style: italic; " & vbCrLf
            End If
            s = s & "     text-align: " & output_html_style_options(i).alignment & ";" & vbCrLf
            s = s & "     background-color: #" & format_html_color(output_html_style_options(i).backcolor) & ";" & vbCrLf
            s = s & "     color: #" & format_html_color(output_html_style_options(i).forecolor) & ";" & vbCrLf
            s = s & " }" & vbCrLf
        Next i
        get_data_file_gen_htmlstyle = s
    End Function

    ''' <summary>
    ''' Writes the DTD beside the export file, in the directory of export_options.filename and named
    ''' by xml_dtd_filename. Type 1 describes one empty element per row, named by query_caption,
    ''' with one attribute per column. Type 2 writes a fixed structure that does not depend on the
    ''' columns. Any other type leaves an empty file. On any error the file is closed and nothing is
    ''' reported.
    ''' </summary>
    Public Sub get_data_file_gendtd(ByRef xml_export_type As Short, ByRef numcols As Short, ByRef query_caption As String, ByVal querycols As Collection)
        'generates a skeleton DTD based on query passed in. 
        On Error GoTo err_trap
        Dim fn As Short
        Dim filename As String
        Dim s As String
        fn = FreeFile()
        filename = file_dir(export_options.filename) & export_options.xml_dtd_filename
        FileOpen(fn, filename, OpenMode.Output)
        Dim col As aqtdbinterface.aqtcolinfo
        Dim i As Short
        Select Case xml_export_type
            Case 1
                s = "<!ELEMENT dataset (" & query_caption & "*)>"
                PrintLine(fn, s)
                s = "<!ELEMENT " & query_caption & " EMPTY>"
                PrintLine(fn, s)
                s = "<!ATTLIST " & query_caption
                PrintLine(fn, s)
                Dim s2 As String
                For i = 1 To numcols
                    ' querycols is indexed from 1, so numcols must not exceed its count. Attribute
                    ' names come from words(i) at the same index, not from col.
                    col = querycols.Item(i)
                    If col.colnulls Then
                        s2 = "IMPLI"
                    Else
                        s2 = "REQUIR"
                    End If
                    ' s2 plus "ED" completes the keyword, so a nullable column gets "#IMPLIED" and
                    ' any other column gets "#REQUIRED".
                    s = words(i) & " CDATA #" & s2 & "ED"
                    PrintLine(fn, s)
                Next i
                s = ">"
                PrintLine(fn, s)
            Case 2
                s = "<?xml version='1.0' encoding='UTF-8' ?>"
                PrintLine(fn, s)
                s = "<!ELEMENT dataset (table+)>"
                PrintLine(fn, s)
                s = "<!ELEMENT table (column* , row*)>"
                PrintLine(fn, s)
                s = "<!ATTLIST table  name CDATA  #REQUIRED >"
                PrintLine(fn, s)
                s = "<!ELEMENT column (#PCDATA)>"
                PrintLine(fn, s)
                s = "<!ELEMENT row (value | null)*>"
                PrintLine(fn, s)
                s = "<!ELEMENT value (#PCDATA)>"
                PrintLine(fn, s)
                s = "<!ELEMENT null EMPTY>"
                PrintLine(fn, s)
        End Select
        FileClose(fn)
        Exit Sub
err_trap:
        'just bug out
        If fn <> 0 Then FileClose(fn)
    End Sub

    ''' <summary>
    ''' Writes everything up to and including the opening &lt;table&gt; and first &lt;tr&gt;, so the
    ''' caller must write the header cells and close those tags. The return value is the constant
    ''' 12.
    ''' </summary>
    Public Function get_data_file_htmlheader(ByRef export_file As System.IO.StreamWriter, ByVal title As String) As Short
        Dim s As String
        Dim styletext As String
        styletext = ""
        Dim st As String
        s = "<!doctype html public ""-//w3c//dtd html 4.0 transitional//en"">"
        export_file.WriteLine(s)
        s = "<html>"
        export_file.WriteLine(s)
        s = "<head>"
        export_file.WriteLine(s)
        s = "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">"
        export_file.WriteLine(s)
        s = "<meta name=""Author"" content=""" & regname & """>"
        export_file.WriteLine(s)
        s = "<meta name=""GENERATOR"" content=""Advanced Query Tool (www.sqlvendor.example)"">"
        export_file.WriteLine(s)
        ' Style text is generated only for styletype 0 (inline) and 1 (written to a style file).
        ' Higher values link to an existing style file without generating anything.
        If (output_html_options.styletype < 2) Then
            styletext = get_data_file_gen_htmlstyle()
        End If
        If (output_html_options.styletype <> 0) Then
            Dim sfile As String
            sfile = output_html_options.stylefile
            ' A style file in the export file's directory is linked by bare name, anything
            ' elsewhere by a file URL.
            If (file_dir(sfile) = file_dir(export_options.filename)) Then
                sfile = file_fname(sfile) 'don't need path over
            Else
                sfile = format_html_filename(sfile)
            End If
            s = "<link type=""text/css"" rel=stylesheet href=""" & sfile & """>"
        Else
            s = "<style type=""text/css"">" & vbCrLf & styletext & vbCrLf & "</style>"
        End If
        If (output_html_options.styletype = 1) Then
            ' save_file returns a non-empty string on failure, which is reported here. The header
            ' is still written, and its link then points to the file that could not be created.
            styletext = save_file(output_html_options.stylefile, styletext, False, True, False, False, False, False)
            If (styletext <> "") Then
                st = "Unable to create style file " & output_html_options.stylefile
                err_msg_simple(st, Err.Description, "")
            End If
        End If
        ' This writes either the link tag or the inline style block built above.
        export_file.WriteLine(s)
        s = "<title>" & title & "</title>"
        export_file.WriteLine(s)
        s = "</head>"
        export_file.WriteLine(s)
        s = "<body>"
        export_file.WriteLine(s)
        s = "<p><b><font size=+2>" & title & "</font></b></p>"
        export_file.WriteLine(s)
        s = "<table border=" & output_html_options.cellborder & " cellpadding=" & output_html_options.cellpadding & " cellspacing=" & output_html_options.cellspacing & ">"
        export_file.WriteLine(s)
        s = "<tr>"
        export_file.WriteLine(s)
        get_data_file_htmlheader = 12
    End Function
End Module
