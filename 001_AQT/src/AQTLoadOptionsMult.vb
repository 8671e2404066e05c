' Holds the settings for loading many tables in one run, from tables of another database, from
' files in a folder, or from worksheets of an Excel workbook, and converts them to and from a
' "--aqt loadmult" option string. The base class keeps the table filter and the include and
' exclude lists that ShowTable uses to decide which tables appear. The derived class resolves
' database names to signed-on databases, lists candidate sources, and writes a plain-text run
' report. InitializeReport deletes the report file and writes its header, then ReportBeforeLoad
' and ReportAfterLoad write once per table, and ReportComplete writes the summary.
Imports Syncfusion.XlsIO
Public Class AQTMultObjects
    Public filter As String
    Public match_tables As String
    ''' <summary>
    ''' Nothing means no include restriction; once set, ShowTable passes only names found here.
    ''' </summary>
    Public include_tables As Collection
    Public exclude_tables As Collection
    Public report_filename As String
    Public actiontype As String
    ''' <summary>
    ''' Set only by the base SetDefaults. ToString compares match_tables with it, so the match key
    ''' is written only when the user changed it.
    ''' </summary>
    Friend default_match_tables As String
    Public Class objlist
        Public objname As String
        Public objfullname As String
        Public dr As Xceed.Grid.DataRow
        Public table_exists As Boolean
    End Class
    Sub New()
        SetDefaults()
    End Sub
    ''' <summary>
    ''' The base constructor runs this private version. The derived constructor then runs its own
    ''' SetDefaults, which reads default_match_tables and so depends on this having run first.
    ''' </summary>
    Private Sub SetDefaults()
        filter = ""
        default_match_tables = "<name>"
        match_tables = default_match_tables
        include_tables = Nothing
        exclude_tables = Nothing
    End Sub
    ''' <summary>
    ''' Names are compared case-insensitively after any double quotes are removed from the list
    ''' entries. With no include list, the exclude list alone decides: exclude=("Orders") with
    ''' tabname "ORDERS" returns False. Any exception is swallowed, and the value reached so far is
    ''' returned.
    ''' </summary>
    Public Function ShowTable(tabname As String) As Boolean
        Dim tabname_in_map As String
        ShowTable = True
        Try
            If Not IsNothing(include_tables) Then
                ShowTable = False
                For Each tabname_in_map In include_tables
                    tabname_in_map = removechar(tabname_in_map, """", False)
                    If StrComp(tabname_in_map, tabname, CompareMethod.Text) = 0 Then
                        ShowTable = True
                        Exit Try
                    End If
                Next
            End If
            ' The exclude list is consulted only while the table is still shown.
            If ShowTable AndAlso Not IsNothing(exclude_tables) Then
                ShowTable = True
                For Each tabname_in_map In exclude_tables
                    tabname_in_map = removechar(tabname_in_map, """", False)
                    If StrComp(tabname_in_map, tabname, CompareMethod.Text) = 0 Then
                        ShowTable = False
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Writes one line built from actiontype to the report file. Returns save_file's result, or the
    ''' exception text if the write throws.
    ''' </summary>
    Friend Function ReportAborted() As String
        Try
            ReportAborted = actiontype & "e aborted"
            ReportAborted = save_file(report_filename, ReportAborted, True, False, False, False, False, False)
        Catch ex As Exception
            ReportAborted = ex.Message
        End Try
    End Function
End Class

Friend Class AQTLoadOptionsMult
    Inherits AQTMultObjects
    Public dbname As String
    Public source_dbname As String
    Public db As AQTDatabase
    Public source_db As AQTDatabase
    Public schema As String
    Public source_schema As String
    Public loadopts As String
    ''' <summary>
    ''' "T" means tables of source_db, "F" means files in directory, and "X" means worksheets of
    ''' excel_filename. InitializeReport and ReportBeforeLoad treat any other value as Excel.
    ''' </summary>
    Public source_type As String
    Public directory As String
    Public filetype As String
    Public delim As String
    Public excel_filename As String
    Public first_line_has_colnames As Boolean
    ''' <summary>
    ''' Built in the constructor from the default folder option. ToString leaves out reportfile
    ''' while report_filename still equals it.
    ''' </summary>
    Dim default_report_filename As String
    Public create_table_mode As Boolean
    ''' <summary>
    ''' Defaults to 1, and ToString writes showrpt only for other values. FromString stores 0 when
    ''' the value isn't numeric.
    ''' </summary>
    Public show_report_file As Short
    Sub New()
        MyBase.New()
        ' This must be set before SetDefaults runs, because SetDefaults copies it into
        ' report_filename.
        default_report_filename = opt.defdir.value & "\load\loadmult.txt"
        MyBase.actiontype = "Load"
        SetDefaults()
    End Sub
    Public Sub SetDefaults()
        dbname = ""
        source_dbname = ""
        db = Nothing
        source_db = Nothing
        schema = ""
        source_schema = ""
        filter = ""
        match_tables = default_match_tables
        include_tables = Nothing
        exclude_tables = Nothing
        report_filename = default_report_filename
        loadopts = ""
        source_type = "T"
        directory = opt.querydir.value
        filetype = "csv"
        delim = ","
        excel_filename = ""
        first_line_has_colnames = True
        create_table_mode = False
        show_report_file = 1
    End Sub
    ''' <summary>
    ''' Writes dbs and source_type every time, plus only the keys that belong to the chosen source
    ''' type. Optional keys equal to their defaults are omitted, which works because FromString
    ''' resets every field to its default before it applies keys. With dbname "prod", source_type
    ''' "T", source_dbname "dev" and defaults elsewhere, the result is "--aqt
    ''' loadmult,dbs=prod,source_type=T,source_dbs=dev".
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = "--aqt loadmult"
        ToString &= ",dbs=" & dbname
        If schema <> "" Then ToString &= ",schema=" & schema
        ToString &= ",source_type=" & source_type
        Select Case source_type
            Case "T"
                ToString &= ",source_dbs=" & source_dbname
                If source_schema <> "" Then ToString &= ",source_schema=" & source_schema
            Case "F"
                ToString &= ",dir=""" & directory & """"
                ToString &= ",filetype=" & filetype
                ToString &= ",delim=" & batch_delim_encode(delim)
                ToString &= ",colnames=" & set_yn(first_line_has_colnames, False)
            Case "X"
                ToString &= ",xlfile=" & excel_filename
                ToString &= ",colnames=" & set_yn(first_line_has_colnames, False)
        End Select
        ' The literal "Filter objects" is treated the same as an empty filter and is not written.
        If filter <> "" And filter <> "Filter objects" Then ToString &= ",filter=" & filter
        If report_filename <> default_report_filename Then ToString &= ",reportfile=" & report_filename
        If show_report_file <> 1 Then ToString &= ",showrpt=" & show_report_file
        If match_tables <> default_match_tables Then ToString &= ",match=""" & match_tables & """"
        If Not IsNothing(include_tables) Then ToString &= ",include=(" & collection_tostring(include_tables, ",", False, False) & ")"
        If Not IsNothing(exclude_tables) Then ToString &= ",exclude=(" & collection_tostring(exclude_tables, ",", False, False) & ")"
        If create_table_mode Then ToString &= ",createmode=yes"
        If loadopts <> "" Then ToString &= ",loadoptions=(" & loadopts & ")"
    End Function
    ''' <summary>
    ''' Returns "" on success. It returns an error message when the prefix is wrong, or names the
    ''' last unrecognised key; an unknown key does not stop parsing. Runtime errors go to
    ''' err_msg_simple, and the function returns whatever message it held at that point.
    ''' </summary>
    Public Function FromString(OptionString As String) As String
        Dim key As String
        Dim value As String
        Dim tmpstring As String
        On Error GoTo err_
        key = ""
        FromString = ""
        value = ""
        If Left(OptionString, Len("--aqt loadmult")) = "--aqt loadmult" Then
            ' The prefix is 14 characters long, so starting at position 16 also skips the
            ' separator after it. "--aqt loadmult,dbs=x" becomes "dbs=x".
            OptionString = Mid(OptionString, 16)
        Else
            FromString = "Not an AQT loadmult spec"
            Exit Function
        End If
        SetDefaults()
        For Each tmpstring In splitup_line_coll(OptionString, ",", True, True, True, "", False, False, False, False)
            ModString.split_two(tmpstring, "=", key, value, True)
            ' Double quotes are removed from every value, so dir and match values written quoted
            ' by ToString come back without quotes.
            value = removechar(value, """", False)
            Select Case key
                Case "dbs"
                    dbname = value
                Case "source_dbs"
                    source_dbname = value
                Case "schema"
                    schema = value
                Case "source_type"
                    source_type = value
                Case "source_schema"
                    source_schema = value
                Case "dir"
                    directory = value
                Case "filetype"
                    filetype = value
                Case "delim"
                    delim = batch_delim_decode(value)
                Case "xlfile"
                    excel_filename = value
                Case "colnames"
                    first_line_has_colnames = is_yes(value)
                Case "filter"
                    filter = value
                Case "match"
                    match_tables = value
                Case "include"
                    include_tables = New Collection
                    ' removebrak strips the parentheses that ToString put around the list, and the
                    ' rest is split on commas into the collection.
                    include_tables = splitup_line_coll(removebrak(value), ",", True, True, False, "", False, False, False, False)
                Case "exclude"
                    exclude_tables = New Collection
                    exclude_tables = splitup_line_coll(removebrak(value), ",", True, True, False, "", False, False, False, False)
                Case "loadoptions"
                    loadopts = removebrak(value)
                Case "reportfile"
                    report_filename = value
                Case "createmode"
                    create_table_mode = is_yes(value)
                Case "showrpt"
                    If IsNumeric(value) Then
                        show_report_file = CShort(value)
                    Else
                        show_report_file = 0
                    End If
                Case Else
                    FromString = "Unknown parameter: " & key
            End Select
        Next
        Exit Function
err_:
        Call err_msg_simple("AQTLoadOptionsMult.FromString", Err.Description, OptionString)

    End Function
    ''' <summary>
    ''' Looks up each non-empty name among the signed-on databases, and clears the reference when a
    ''' name is empty. Returns "" when every named database is found. When both are missing, one
    ''' message names both: "You are not signed onto database A or database B".
    ''' </summary>
    Friend Function SetDatabases() As String
        Dim msg As String
        msg = "You are not signed onto database "
        SetDatabases = ""
        If dbname <> "" Then
            db = Databases.GetDBWithName(dbname)
            If db Is Nothing Then
                SetDatabases = msg & dbname
            End If
        Else
            db = Nothing
        End If
        If source_dbname <> "" Then
            source_db = Databases.GetDBWithName(source_dbname)
            If source_db Is Nothing Then
                If SetDatabases <> "" Then
                    SetDatabases &= " or database " & source_dbname
                Else
                    SetDatabases = msg & source_dbname
                End If
            End If
        Else
            source_db = Nothing
        End If

    End Function
    Public Function InitializeReport() As String
        Dim reporttext As String
        Dim source_type_label As String
        InitializeReport = ""
        Try
            ' Each run starts a fresh report, so the old file is removed before the header is
            ' written (in a folder made first when missing, as a single table's load does).
            Create_Dir_If_Doesnt_Exist(file_dir(report_filename))
            Call DeleteFile(report_filename)
            ' Now() stamps the header with the start time of the run.
            reporttext = "Load Multiple Tables run at " & Now() & vbCrLf
            reporttext &= "dbname=" & dbname & vbCrLf
            reporttext &= "schema=" & schema & vbCrLf
            Select Case source_type
                Case "T"
                    source_type_label = "table"
                Case "F"
                    source_type_label = "file"
                Case Else
                    source_type_label = "Excel workbook"
            End Select
            reporttext &= "load from=" & source_type_label & vbCrLf
            Select Case source_type
                Case "T"
                    reporttext &= "source_dbname=" & source_dbname & vbCrLf
                    reporttext &= "source_schema=" & source_schema & vbCrLf
                Case "F"
                    reporttext &= "directory=" & directory & vbCrLf
                    reporttext &= "file type=" & filetype & vbCrLf
                    reporttext &= "first line has column names=" & IIf(first_line_has_colnames, "yes", "no") & vbCrLf
                Case "X"
                    reporttext &= "Excel workbook=" & excel_filename & vbCrLf
                    reporttext &= "first line has column names=" & IIf(first_line_has_colnames, "yes", "no") & vbCrLf
            End Select
            If filter <> "" And filter <> "Filter objects" Then reporttext &= "filter=" & filter & vbCrLf
            ' match_tables defaults to "<name>", so this line appears unless the match text was
            ' cleared.
            If match_tables <> "" Then reporttext &= "match_tab=" & match_tables & vbCrLf
            If Not IsNothing(include_tables) Then reporttext &= "include=" & collection_tostring(include_tables, ",", False, False) & vbCrLf
            If Not IsNothing(exclude_tables) Then reporttext &= "exclude=" & collection_tostring(exclude_tables, ",", False, False) & vbCrLf
            InitializeReport = save_file(report_filename, reporttext, True, False, False, False, False, False)
        Catch ex As Exception
            InitializeReport = "Processing error writing the report file " & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' The status label is optional. The description depends on source_type, and for Excel it uses
    ''' the file name followed by the sheet name in parentheses. Returns save_file's result or the
    ''' exception text.
    ''' </summary>
    Friend Function ReportBeforeLoad(loadopt As AQTLoadOptions, stat As ToolStripStatusLabel) As String
        Dim textout As String
        Dim source_desc As String
        Try
            Select Case source_type
                Case "T"
                    source_desc = "table " & loadopt.source_tname
                Case "F"
                    source_desc = "file " & loadopt.filename
                Case Else
                    source_desc = "worksheet " & loadopt.filename & "(" & loadopt.sheetname & ")"
            End Select
            textout = "Loading table " & loadopt.Tname & " from " & source_desc
            If Not stat Is Nothing Then
                stat.Text = textout
            End If
            Return save_file(report_filename, textout, True, False, False, False, False, False)
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Writes the load result first. Only when that write succeeded and the table's own report has
    ''' rows does it add a line naming that report file. If every write returned "", it then writes
    ''' an empty string to the report file.
    ''' </summary>
    Friend Function ReportAfterLoad(loadopt As AQTLoadOptions, result As String) As String
        Try
            ReportAfterLoad = save_file(report_filename, result, True, False, False, False, False, False)
            If ReportAfterLoad = "" And loadopt.report_rows_written <> 0 Then
                ReportAfterLoad = "Information has been written to " & loadopt.actual_reportfile
                ReportAfterLoad = save_file(report_filename, ReportAfterLoad, True, False, False, False, False, False)
            End If
            If ReportAfterLoad = "" Then
                ReportAfterLoad = save_file(report_filename, "", True, False, False, False, False, False)
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Aborted counts come before error counts in the message. The "All tables loaded successfully"
    ''' ending is used only when both counts are zero. The message goes to the status label, if one
    ''' is given, and then to the report file.
    ''' </summary>
    Friend Function ReportComplete(numloads As Integer, tablesloadedwitherr As Integer, _
                                        tablesaborted As Integer, stat As ToolStripStatusLabel) As String
        Dim msg As String
        Dim msg2 As String
        Dim msg3 As String
        Try
            If tablesloadedwitherr > 0 Then
                msg2 = ". " & format_word("loads", tablesloadedwitherr, False).ToLower & " had errors"
            Else
                msg2 = ""
            End If
            If tablesaborted > 0 Then
                msg3 = ". " & format_word("loads", tablesaborted, False).ToLower & " were aborted"
            Else
                msg3 = ""
            End If
            msg = "Completed after loading " & format_word("table", numloads, False).ToLower
            If msg2 <> "" Or msg3 <> "" Then
                msg &= msg3 & msg2
            Else
                msg &= ". All tables loaded successfully"
            End If
            If Not stat Is Nothing Then
                stat.Text = msg
            End If
            Return save_file(report_filename, msg, True, False, False, False, False, False)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    Public Function GetTargetColl(Optional refresh As Boolean = False) As Collection
        ' Lists the tables of the target database and schema; refresh is passed straight through.
        GetTargetColl = GetTableCollection2(db, schema, refresh, True)
    End Function
    Public Function GetSourceColl(Optional refresh As Boolean = False) As Collection
        ' The last argument comes from the load_options_mult object's create_table_mode, not from
        ' this instance's field.
        GetSourceColl = GetTableCollection2(source_db, source_schema, refresh, load_options_mult.create_table_mode)
    End Function
    ''' <summary>
    ''' The wildcard match is followed by a case-insensitive extension check, so only files whose
    ''' extension is exactly filetype are kept. Any exception ends the scan, and the names collected
    ''' so far are returned.
    ''' </summary>
    Public Function GetFilesInDirectory() As Collection
        Dim fname As String
        Dim rtn_FilesInDirectory As New Collection
        Try
            For Each fname In GetFilesInDir(directory, "*." & filetype)
                If file_ext(fname).ToLower = filetype.ToLower Then
                    rtn_FilesInDirectory.Add(file_name(file_fname(fname)))
                End If
            Next
        Catch ex As Exception

        End Try
        Return rtn_FilesInDirectory
    End Function
    'create a collection of all of the worksheets in an Excel file
    Public Function GetWorksheetsInExcelFile(ByVal statmsg As ToolStripStatusLabel) As Collection
        Dim xl As ExcelEngine
        Dim xlw As IWorkbook = Nothing
        Try
            xl = New ExcelEngine
            ' errmsg and xa are not declared here; errmsg is checked right after the call for
            ' failure text.
            xlw = excel_open_workbook(excel_filename, xl.Excel, xlw, errmsg, xa, statmsg, False)
            If errmsg = "" And Not xlw Is Nothing Then
                GetWorksheetsInExcelFile = excel_get_sheets_in_workbook(xlw)
            Else
                If dbug Then Call mod_trace("AQTLoadMult>GetWorksheets1", errmsg, "", "", "", "", "", "", "")
                GetWorksheetsInExcelFile = New Collection
            End If
            ' If opening failed and xlw is Nothing, this call throws, and the catch below returns
            ' an empty collection.
            xlw.Close()
        Catch ex As Exception
            If dbug Then Call mod_trace("AQTLoadMult>GetWorksheets2", ex.Message, "", "", "", "", "", "", "")
            GetWorksheetsInExcelFile = New Collection
        End Try
        Try
            ' A second close attempt covers the path where an exception skipped the close inside
            ' the first block; its own errors are ignored.
            If Not xlw Is Nothing Then xlw.Close()
        Catch ex As Exception

        End Try
    End Function
End Class
