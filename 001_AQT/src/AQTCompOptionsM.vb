' Holds the settings for comparing many tables between two databases, and writes the text report
' for a compare run. ToString and FromString turn these settings into a "--aqt datacompmult"
' option line of comma-separated name=value pairs, and read them back from one; values equal to
' their defaults are left out of the line. SetDatabases turns the two database names into
' signed-on database objects. InitializeReport deletes the report file and writes its header. The
' per-table report methods and ReportComplete then write further lines to report_filename through
' save_file, each passing the same flags.
Option Strict Off
Option Explicit On
Friend Class AQTCompOptionsM
    Inherits AQT.AQTMultObjects
    Public dbname1 As String
    Public dbname2 As String
    Public dbs1 As AQT.AQTDatabase
    Public dbs2 As AQT.AQTDatabase
    Public schema1 As String
    Public schema2 As String
    Public compopts As String
    ''' <summary>
    ''' Built from opt.defdir when the object is created; ToString compares report_filename with it,
    ''' so a report path equal to the default is not written into the option line.
    ''' </summary>
    Private default_report_filename As String = opt.defdir.value & "\compare\compmult.txt"
    ''' <summary>
    ''' Short flags that default to 1, 0 and 0 in SetDefaults, and ToString writes them only when
    ''' they differ from those values; InitializeReport treats run_script_file = 2 as "run the
    ''' script at the end".
    ''' </summary>
    Public show_rpt_file As Short
    Public show_script_file As Short
    Public run_script_file As Short

    Public Sub New()
        actiontype = "Compare"
        Call SetDefaults()
    End Sub

    ''' <summary>
    ''' FromString calls this before parsing, so any parameter the option line omits falls back to
    ''' these values.
    ''' </summary>
    Public Sub SetDefaults()
        dbname1 = ""
        dbname2 = ""
        dbs1 = Nothing
        dbs2 = Nothing
        schema1 = ""
        schema2 = ""
        filter = ""
        report_filename = default_report_filename
        compopts = ""
        show_rpt_file = 1
        show_script_file = 0
        run_script_file = 0
    End Sub

    Public Overrides Function ToString() As String
        Dim temp As String
        ' Example: with dbname1 "A", dbname2 "B" and every other setting at its default, the
        ' result is "--aqt datacompmult,dbs1=A,dbs2=B".
        temp = "--aqt datacompmult"
        temp = temp & ",dbs1=" & dbname1
        If schema1 <> "" Then temp = temp & ",schema1=" & schema1
        temp = temp & ",dbs2=" & dbname2
        If schema2 <> "" Then temp = temp & ",schema2=" & schema2
        ' "Filter objects" counts as no filter, the same as blank; InitializeReport applies the
        ' same rule.
        If (filter <> "" And filter <> "Filter objects") Then temp = temp & ",filter=" & filter
        If report_filename <> default_report_filename Then temp = temp & ",reportfile=" & report_filename
        If match_tables <> default_match_tables Then temp = temp & ",match=""" & match_tables & """"
        ' The list is wrapped in parentheses, and FromString strips them with removebrak before
        ' splitting the list on commas.
        If Not include_tables Is Nothing Then temp = temp & ",include=(" & collection_tostring(include_tables, ",", False, False) & ")"
        If Not exclude_tables Is Nothing Then temp = temp & ",exclude=(" & collection_tostring(exclude_tables, ",", False, False) & ")"
        If compopts <> "" Then temp = temp & ",compoptions=(" & compopts & ")"
        If show_rpt_file <> 1 Then temp = temp & ",showrpt=" & CStr(show_rpt_file)
        If show_script_file <> 0 Then temp = temp & ",showscript=" & CStr(show_script_file)
        If run_script_file <> 0 Then temp = temp & ",runscript=" & CStr(run_script_file)
        ToString = temp
    End Function

    Public Function FromString(ByVal OptionString As String) As String
        'parse incoming string and assign to member variables
        On Error GoTo errhand
        Dim result As String
        Dim tempc As Collection
        Dim param As String
        Dim tempparams As String
        Dim tempfilter As String
        result = ""
        param = ""
        tempparams = ""
        tempfilter = ""
        result = ""
        'since this function now used for all action types, remove the aqt header
        If Left(OptionString, 18) = "--aqt datacompmult" Then
            OptionString = Mid(OptionString, 20)
        Else
            FromString = "Not an AQT compmult spec"
            Exit Function
        End If
        ' Reset only after the header check, so a line that fails the check leaves the current
        ' settings unchanged.
        Call SetDefaults()
        tempc = splitup_line_coll(OptionString, ",")
        Dim param2 As String
        For Each param2 In tempc
            Call split_two(param2, "=", param, tempparams)
            ' Quotes are removed from every value, so the quoted match value that ToString writes
            ' comes back without its quotes.
            tempparams = removechar(tempparams, """")
            Select Case param
                Case "dbs1"
                    dbname1 = tempparams
                Case "dbs2"
                    dbname2 = tempparams
                Case "schema1"
                    schema1 = tempparams
                Case "schema2"
                    schema2 = tempparams
                Case "filter"
                    filter = tempparams
                Case "match"
                    match_tables = tempparams
                Case "include"
                    tempparams = removebrak(tempparams)
                    include_tables = splitup_line_coll(tempparams, ",")
                Case "exclude"
                    tempparams = removebrak(tempparams)
                    exclude_tables = splitup_line_coll(tempparams, ",")
                Case "compoptions"
                    compopts = removebrak(tempparams)
                Case "reportfile"
                    report_filename = tempparams
                Case "showrpt"
                    If IsNumeric(tempparams) Then
                        show_rpt_file = CShort(tempparams)
                    Else
                        ' A non-numeric value assigns False, which converts to 0 because Option
                        ' Strict is Off.
                        show_rpt_file = False
                    End If
                Case "showscript"
                    If IsNumeric(tempparams) Then
                        show_script_file = CShort(tempparams)
                    Else
                        show_script_file = False
                    End If
                Case "runscript"
                    If IsNumeric(tempparams) Then
                        run_script_file = CShort(tempparams)
                    Else
                        run_script_file = False
                    End If
                Case Else
                    ' An unknown name does not stop parsing; only the last unknown name is
                    ' reported, and an empty result means every name was recognised.
                    result = "Unknown parameter: " & param
            End Select
        Next
        FromString = result
        Exit Function
errhand:
        ' Members already assigned before the error keep their new values, and the caller still
        ' receives any unknown-parameter message.
        err_msg_simple("AQTCompOptionsM.FromString", Err.Description, OptionString)
        FromString = result
    End Function

    ''' <summary>
    ''' The parameter compopts hides the string field of the same name, so inside this method
    ''' compopts means the compare options object.
    ''' </summary>
    Public Function InitializeReport(ByVal compopts As datacomp_options_type) As String
        Dim result As String
        result = ""
        Try

            ' Deleting the file first means every run's report begins with this header.
            DeleteFile(report_filename)

            Dim temp As String
            temp = "Compare Multiple Tables run at " & Now & vbNewLine
            temp = temp & "Compare db=" & dbname1 & IIf(schema1 <> "", " schema=" & schema1, "") & vbNewLine
            temp = temp & "To      db=" & dbname2 & IIf(schema2 <> "", " schema=" & schema2, "") & vbNewLine
            temp = temp & vbNewLine
            Dim gentype As String
            gentype = CompareResyncDesc(compopts.gen_sql_flag, schema1, schema2, dbname1, dbname2)
            ' A blank description from CompareResyncDesc is shown as "None".
            If gentype = "" Then gentype = "None"
            temp = temp & "Generate resync script=" & gentype & vbNewLine
            temp = temp & "Resync script file name=" & compopts.gen_filename(0) & vbNewLine
            temp = temp & "Single script file=" & IIf(compopts.IsSingleScriptFile, "Yes", "No") & vbNewLine
            Dim stmts As String
            stmts = ""
            ' Each enabled statement kind is added through concat with ", " as the separator, in
            ' the order update, insert, delete.
            If compopts.gen_updates = True Then stmts = concat(stmts, "update", ", ")
            If compopts.gen_inserts = True Then stmts = concat(stmts, "insert", ", ")
            If compopts.gen_deletes = True Then stmts = concat(stmts, "delete", ", ")
            temp = temp & "Script statements=" & stmts & vbNewLine
            If compopts.gen_updates_as_delete_insert = True Then
                temp = temp & "Updates will be genned as deletes/inserts" & vbNewLine
            End If

            gentype = CStr(IIf(Me.run_script_file = 2, "Yes", "No"))
            ' The script only runs when run_script_file is 2 and a single script file is used, so
            ' the report explains why a requested run will be skipped.
            If Me.run_script_file = 2 And compopts.IsSingleScriptFile = False Then gentype = "Will not be run as not using a single script file"

            temp = temp & "Run script file at end=" & gentype & vbNewLine
            temp = temp & vbNewLine

            Dim sf As String
            sf = filter
            If sf = "Filter objects" Then sf = ""
            If sf <> "" Then temp = temp & "filter=" & sf & vbNewLine
            If match_tables <> "" Then temp = temp & "match_tab=" & match_tables & vbNewLine
            If Not include_tables Is Nothing Then temp = temp & "include=" & collection_tostring(include_tables, ",", False, False) & vbNewLine
            If Not exclude_tables Is Nothing Then temp = temp & "exclude=" & collection_tostring(exclude_tables, ",", False, False) & vbNewLine
            ' The method returns save_file's result, or the exception message on failure;
            ' ReportAfterCompare treats an empty result as success.
            result = save_file(report_filename, temp, True, False, False, False, False, False)
        Catch ex As Exception
            result = "Processing error writing the report file " & ex.Message
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Writes "Comparing table X to Y" from compopt.table(0) and table(1), and also shows it on the
    ''' status label when one is given.
    ''' </summary>
    Friend Function ReportBeforeCompare(ByVal compopt As datacomp_options_type, ByVal stat As System.Windows.Forms.ToolStripStatusLabel) As String
        'report before attempting a compare
        Dim outline As String
        Try
            outline = "Comparing table " & compopt.table(0) & " to " & compopt.table(1)
            If Not stat Is Nothing Then
                stat.Text = outline
            End If
            ReportBeforeCompare = save_file(report_filename, outline, True, False, False, False, False, False)

        Catch ex As Exception
            ReportBeforeCompare = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Errors from save_file are swallowed here, so a failed write never interrupts the compare
    ''' loop.
    ''' </summary>
    Friend Sub ReportWriteOne(ByVal outline As String)
        'write to report
        Try
            save_file(report_filename, outline, True, False, False, False, False, False)
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub ReportWriteSeparator()
        'write to report
        Call ReportWriteOne(New String("-", 60))
    End Sub

    ''' <summary>
    ''' Builds the run summary, returns it through compare_result, shows it on the status label when
    ''' one is given, and writes it to the report.
    ''' </summary>
    Friend Function ReportComplete(ByVal numcompares As Integer, ByVal tablesok As Integer, ByVal tablescomparedwitherr As Integer, ByVal tablesaborted As Integer, _
          ByVal tableswithnopk As Integer, ByVal tableswithdiff As Integer, ByVal num_script_statements As Integer, ByRef compare_result As String, ByVal stat As System.Windows.Forms.ToolStripStatusLabel) As String
        'report after all compares are completed
        Try
            Dim result As String
            Dim errmsg As String
            Dim resync_result As String
            Dim resync_result2 As String
            Dim comperrs As String
            Dim comperrs2 As String
            Dim tab As String
            Dim notab As Integer
            tab = "compare"

            If tablescomparedwitherr > 0 Then
                comperrs = ". " & format_word(tab, tablescomparedwitherr, True) & " had errors"
            Else
                comperrs = ""
            End If
            If tablesaborted > 0 Then
                comperrs2 = ". " & format_word(tab, tablesaborted, True) & " aborted"
            Else
                comperrs2 = ""
            End If
            If tableswithnopk > 0 Then
                resync_result = ". " & format_word(tab, tableswithnopk, True) & " not run as PKs not found"
            Else
                resync_result = ""
            End If
            If tableswithdiff > 0 Then resync_result2 = ". " & format_word("table", tableswithdiff, True) & " different" Else resync_result2 = ""
            ' Tables skipped for lack of primary keys are not counted as compared. Example:
            ' numcompares 10 and tableswithnopk 2 give notab 8; if all 10 lacked keys, notab is 0
            ' and the result is "No tables compared".
            notab = numcompares - tableswithnopk
            If notab = 0 Then
                result = "No tables compared"
            Else
                result = "Completed after comparing " & format_word("table", notab, True) & ". " & format_word("table", tablesok, False) & " same"
            End If
            ' Issues are listed in the order: differences, aborted, no primary key, errors. "All
            ' tables compared successfully" is added only when all four counts are zero, so a
            ' single different table suppresses it.
            errmsg = resync_result2 & comperrs2 & resync_result & comperrs
            If errmsg <> "" Then
                result = result & errmsg
            Else
                result = result & ". All tables compared successfully"
            End If

            ' Appended last, so the statement count follows the issues or the success text.
            If num_script_statements > 0 Then result = result & ". " & num_script_statements & " script statements written"
            compare_result = result
            If Not stat Is Nothing Then stat.Text = result
            ReportComplete = save_file(report_filename, result, True, False, False, False, False, False)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Writes the table's result line, then a pointer to compopt.actual_reportfile if rows were
    ''' written there, then a blank separator line; each step runs only if the previous save_file
    ''' returned an empty string.
    ''' </summary>
    Friend Function ReportAfterCompare(ByVal compopt As datacomp_options_type, ByVal result As String) As String
        Dim stat As String
        Try

            stat = save_file(report_filename, result, True, False, False, False, False, False)
            If stat = "" And compopt.report_rows_written <> 0 Then
                stat = save_file(report_filename, "Information has been written to " & compopt.actual_reportfile, True, False, False, False, False, False)
            End If

            If stat = "" Then stat = save_file(report_filename, "", True, False, False, False, False, False)
            Return stat
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string when each named database is found. A blank name clears that side,
    ''' and a missing database leaves dbs1 or dbs2 as Nothing. Example: if neither is found, the
    ''' result is "You are not signed onto database X or database Y".
    ''' </summary>
    Friend Function SetDatabases() As String
        Dim errstart As String
        Dim errstat As String

        errstart = "You are not signed onto database "
        errstat = ""
        If dbname1 <> "" Then
            dbs1 = Databases.GetDBWithName(dbname1)
            If dbs1 Is Nothing Then
                errstat = errstart & dbname1
            End If
        Else
            dbs1 = Nothing
        End If

        If dbname2 <> "" Then
            dbs2 = Databases.GetDBWithName(dbname2)
            If dbs2 Is Nothing Then
                If errstat <> "" Then
                    errstat = errstat & " or database " & dbname2
                Else
                    errstat = errstart & dbname2
                End If
            End If
        Else
            dbs2 = Nothing
        End If

        SetDatabases = errstat
    End Function
End Class
