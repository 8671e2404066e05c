''' <summary>
''' Holds the settings for comparing a named object between two databases, with each per-database
''' item kept in a two-element array indexed 0 and 1. LoadOptions parses a line beginning "--aqt
''' objcomp" into these fields. SaveSettings rebuilds such a line from them, so saved settings can
''' be loaded again. check_mandatory reports the first required setting still missing before a
''' comparison can run.
''' </summary>
Friend Class aqtobjcomp
    Public dbname(1) As String
    Public schema(1) As String
    Public database(1) As String
    Public compcols_by_name As Boolean = False
    Public ignorecase As Boolean = True
    ''' <summary>
    ''' The default report and resync paths are built from opt.defdir at construction, so later
    ''' changes to that option do not move them.
    ''' </summary>
    Public report_filename As String = opt.defdir.value & "\compare_report.txt"
    Public do_report As Boolean = True
    Public detailed_report As Boolean = False
    Public report_only_diffs As Boolean = False
    Public show_report As Boolean = True
    Public ignore_schema_names As Boolean = False
    Public gen_resync As Boolean = False
    Public resync_file As String = opt.defdir.value & "\object_compare.sql"
    Public resync_file_actual As String
    Public resync_schema1 As Boolean = False
    ''' <summary>
    ''' Defaults for the generated resync DDL are applied in the constructor below.
    ''' </summary>
    Public resync_ddl_opt As New ddl_options
    Public resync_create As Boolean = False
    Public resync_drop As Boolean = False
    Public resync_delim As String = ""
    Public genned_created As Integer
    Public genned_drops As Integer
    Public genned_alters As Integer
    Public genned_failed As Integer
    Public resync_show_file As Int16 = 1
    Public resync_header_written As Boolean

    Public adm(1) As admobj
    Public db(1) As AQTDatabase

    Public filt As String = ""
    Public objname As String = ""
    Public options As String = ""
    Public fileappend As Boolean = False

    Sub New()
        Dim a As Int16
        For a = 0 To 1
            dbname(a) = ""
            schema(a) = ""
            database(a) = ""
            db(a) = Nothing
            adm(a) = Nothing
        Next
        With resync_ddl_opt
            .appendmode = False
            .delim = ";"
            .gen72 = False
            .gendropddl = False
            .output_type = 0
        End With
    End Sub

    Sub LoadOptions(ByVal optionstring As String)
        On Error GoTo trap

        Dim s As String = ""
        Dim w As String = ""
        Dim b As Int16

        ' Only the per-database names and objects are cleared here. The flags keep their previous
        ' values unless the option string sets them again.
        For b = 0 To 1
            dbname(b) = ""
            schema(b) = ""
            database(b) = ""
            db(b) = Nothing
            adm(b) = Nothing
        Next

        ' The 13-character marker is checked, and then Mid from position 15 skips it plus the one
        ' separator that follows it.
        If Left(optionstring, 13) = "--aqt objcomp" Then
            optionstring = Mid(optionstring, 15)
        Else
            Exit Sub
        End If

        Dim bit As String
        Dim coll As Collection
        ' Each comma-separated piece is split at its first "=" into key s and value w, and several
        ' keys accept a short alias.
        coll = splitup_line_coll(optionstring, ",", True, True, True, "", False, False, False, False)
        For Each bit In coll
            split_two(bit, "=", s, w, True)
            Select Case s
                Case "comparecolsbyname", "compcols"
                    compcols_by_name = is_yes(w)
                Case "ignorecase"
                    ignorecase = is_yes(w)
                Case "report"
                    do_report = is_yes(w)
                Case "reportfile", "file"
                    ' An empty reportfile value keeps the current path, and surrounding double
                    ' quotes are stripped.
                    If w <> "" Then
                        report_filename = removechar(w, Chr(34), False)
                    End If
                Case "writereportfile"
                    do_report = is_yes(w)
                Case "detailedreport", "detail"
                    detailed_report = is_yes(w)
                Case "onlyshowdiffs", "diffs"
                    report_only_diffs = is_yes(w)
                Case "showrep", "showreportfile"
                    show_report = is_yes(w)
                Case "ignoreschemas"
                    ignore_schema_names = is_yes(w)
                Case "genresync"
                    gen_resync = is_yes(w)
                Case "resyncfile"
                    resync_file = removechar(w, Chr(34), False)
                Case "resync1"
                    resync_schema1 = is_yes(w)
                Case "resynccreate"
                    resync_create = is_yes(w)
                Case "resyncdrop"
                    resync_drop = is_yes(w)
                Case "resyncshow"
                    ' CShort raises an error on non-numeric text, which jumps to trap and leaves
                    ' the remaining options unprocessed.
                    resync_show_file = CShort(w)
                Case "dbs1"
                    dbname(0) = w
                Case "dbs2"
                    dbname(1) = w
                Case "schema1"
                    schema(0) = w
                Case "schema2"
                    schema(1) = w
                Case "objname"
                    objname = w
                Case "filter"
                    filt = w
                Case "dbname1"
                    database(0) = w
                Case "dbname2"
                    database(1) = w
                Case "compare"
                    options = removebrak(w)
                Case "reportappend"
                    fileappend = is_yes(w)
                Case Else
                    ' Unrecognised keys are silently ignored unless ralmevel is set outside batch
                    ' mode.
                    If ralmevel And Not batchmode Then
                        MsgBox("LoadOptions unknown option " & s)
                    End If
            End Select
        Next

        Exit Sub
trap:
        err_msg_simple("aqtobjcomp.LoadOptions", Err.Description, "")
    End Sub

    Function SaveSettings(ByVal FullOptions As Boolean) As String
        Dim settings As String
        settings = "--aqt objcomp,"
        ' Without FullOptions, the databases, schemas, object name and filter are omitted, leaving
        ' a reusable set of report and resync preferences.
        If FullOptions Then
            settings &= "dbs1=" & dbname(0) & ",dbs2=" & dbname(1) & ",schema1=" & schema(0) & ",schema2=" & schema(1) & _
       ",objname=" & objname
            If filt <> "" Then settings &= ",filter=" & filt
            If database(0) <> "" Then settings &= ",dbname1=" & database(0)
            If database(1) <> "" Then settings &= ",dbname2=" & database(1)
            settings &= ","
        End If
        ' writereportfile is emitted only when reporting is off, since on is the field's default.
        If Not do_report Then
            settings &= "writereportfile=n,"
        End If

        ' File paths are wrapped in double quotes, which LoadOptions strips again on reading.
        settings &= "reportfile=""" & report_filename & """" & _
           ",detailedreport=" & set_yn(detailed_report, True) & _
           ",onlyshowdiffs=" & set_yn(report_only_diffs, True) & _
           ",showreportfile=" & set_yn(show_report, True) & _
           ",reportappend=" & set_yn(fileappend, True) & _
           ",ignorecase=" & set_yn(ignorecase, True) & _
           ",comparecolsbyname=" & set_yn(compcols_by_name, True) & _
           ",ignoreschemas=" & set_yn(ignore_schema_names, True)
        ' The resync keys appear only when resync generation is on, and resyncshow only when it
        ' differs from its default of 1.
        If gen_resync Then
            settings &= "," & "genresync=" & set_yn(gen_resync, True) & "," & _
            "resyncfile=""" & resync_file & """" & "," & "resync1=" & _
            set_yn(resync_schema1, True) & "," & "resynccreate=" & set_yn(resync_create, True) & "," & _
             "resyncdrop=" & set_yn(resync_drop, True) & _
                 IIf(resync_show_file <> 1, _
                        ",resyncshow=" & CStr(resync_show_file), "")
        End If
        Return settings
    End Function
    Function check_mandatory() As String
        Dim a As Int16
        ' Both database names are checked first, so with dbname(1) empty the result is "Database
        ' name not specified" even if objname is also empty.
        For a = 0 To 1
            If dbname(a) = "" Then
                Return "Database name not specified"
            End If
        Next
        ' An empty return string means every required setting is present.
        If objname = "" Then
            Return "Object Name not specified"
        ElseIf report_filename = "" Then
            Return "Report file not specified"
        Else
            Return ""
        End If
    End Function
End Class
