''' <summary>
''' Holds every setting and run counter for comparing two tables or queries, and turns the settings
''' into and back from one comma-separated "--aqt datacomp" spec line. The constructor records
''' whether the object belongs to a multi-compare run, then SetDefaults sizes the arrays, builds
''' default file names under the query folder and clears the counters. To_String writes mostly
''' options that differ from their defaults, and FromString resets to defaults before applying each
''' key=value pair, so an omitted key reads back as its default; Clone relies on this round trip. In
''' multi-compare mode the table, query, key and column entries are left out of the spec, and
''' FromString does not check the "--aqt datacomp" prefix.
''' </summary>
Friend Class datacomp_options_type
    ''' <summary>
    ''' Every two-element array below is indexed by side: 0 is the first source and 1 the second. A
    ''' True entry here means table(i) is used, False means query(i); FromString sets False when it
    ''' sees query1 or query2.
    ''' </summary>
    Public comp_table() As Boolean            'to compare an entire table or a query select
    Public table() As String
    Public pklist() As String
    Public cols() As String
    Public query() As String
    Public dbname() As String
    Public whereclause() As String
    Public gen_filename() As String
    ''' <summary>
    ''' Compared against datacomp_resync.compare_none; any other value turns on every script-related
    ''' entry in To_String and is written as its number.
    ''' </summary>
    Public gen_sql_flag As Short
    Public showdiff As Boolean
    Public compare_blobs As Boolean
    Public do_report As Boolean
    Public report_show As Boolean
    ''' <summary>
    ''' Only a positive value is written to the spec, so 0 and negative values both read back as the
    ''' default 0.
    ''' </summary>
    Public maxrows As Integer
    Public maxdiffs As Integer
    Public matchcase As Boolean
    Public matchnulls As Boolean
    Public appendmode As Boolean

    Public gen_sepfiles As Boolean
    Public gen_sepfiles_only As Boolean

    'newer attributes
    Public twopass As Boolean
    Public twopass_delay As Integer

    Public gen_diff As Boolean
    Public diff_file As String
    Public diff_file_in As String
    Public ignore_diff_in_tstamp_scale As Boolean
    Public orderby_mask() As String
    ''' <summary>
    ''' Defaults to 2 and is the one option To_String writes unconditionally.
    ''' </summary>
    Public numeric_compare As Short

    ''' <summary>
    ''' Set only by the constructor; it moves the default files into a "compare" subfolder and
    ''' decides which entries To_String writes and whether FromString checks the prefix.
    ''' </summary>
    Private Doing_Comp_Mult As Boolean     'true if is part of compare_mult

    'these things are not part of "equality"
    Public report_filename As String
    Public actual_reportfile As String
    Public actual_diff_file As String
    Public actual_diff_in As String         'name of incoming diff file (if doing two pass)
    Public actual_gen_filename() As String 'if gensepfiles, then this is the actual 3 file names

    'for DL connectors
    Public DL_reportfile As String
    Public DL_diff_file As String
    Public DL_diff_in As String         'name of incoming diff file (if doing two pass)
    Public DL_gen_filename() As String 'if gensepfiles, then this is the actual 3 file names

    Public report_rows_written As Integer 'count of rows written for all 3 types of diff

    Public rows_read1 As Integer
    Public rows_read2 As Integer
    Public rows_compared_ok As Integer
    Public rows_in_tab1_not_in_tab2 As Integer
    Public rows_in_tab2_not_in_tab1 As Integer
    Public rows_different As Integer  'rows in both tables but different contents

    ''' <summary>
    ''' Cleared to 0 by reset_counts together with the row and statement counters.
    ''' </summary>
    Public comp_rc As Short

    Public num_script_statements As Integer
    ''' <summary>
    ''' Kept apart from Doing_Comp_Mult; SetDefaults sets it to False, and nothing shown here sets
    ''' it True.
    ''' </summary>
    Public doing_mult_compare As Boolean   'is true only while running the compare_mult module

    Public twopass_use_parameterized_query As Boolean  'true is use parameterized query, false if run two separate queries

    'private default file names
    Private DATACOMP_DEFAULT_GENFILE As String
    Private DATACOMP_DEFAULT_RPTFILE As String
    Private DATACOMP_DEFAULT_DIFFFILE As String

    Private DATACOMP_DEFAULT_XLRPT As String

    Public gen_inserts As Boolean
    Public gen_updates As Boolean
    Public gen_deletes As Boolean
    Public gen_updates_as_delete_insert As Boolean
    ''' <summary>
    ''' Held as a number; FromString stores 0 for a non-numeric value, and To_String writes it only
    ''' when nonzero and script generation is on.
    ''' </summary>
    Public show_script_file As Short

    Public xl_rpt_write As Boolean
    Public xl_rpt_filename As String
    Public xl_rpt_filename_actual As String
    Public xl_rpt_file_format As String
    Public xl_rpt_sheetname As String
    Public xl_rpt_sheetname_actual As String
    Public xl_rpt_onlydiff As Boolean

    ''' <summary>
    ''' Per-kind script statement counters, all cleared by reset_counts.
    ''' </summary>
    Public num_script_statementsA As Integer
    Public num_script_statementsU As Integer
    Public num_script_statementsI As Integer
    Public num_script_statementsD As Integer

    ''' <summary>
    ''' Does nothing; the defaults are set by the constructor through SetDefaults.
    ''' </summary>
    Public Sub Initialize()

    End Sub
    ''' <summary>
    ''' Builds the spec by appending ",key=value" pieces to the fixed prefix. Booleans whose default
    ''' is False are written as "y" only when set, those whose default is True as "n" only when
    ''' cleared. FullScript makes a multi-compare object also write its table, query, key and column
    ''' entries.
    ''' </summary>
    Public Function To_String(Optional ByVal FullScript As Boolean = False) As String
        Dim s As String
        Dim lowercase As Boolean
        'first form the string
        s = "--aqt datacomp"

        ' In multi-compare mode the sources are left out unless FullScript is passed; the database
        ' names below are written in both modes.
        If Not Doing_Comp_Mult Or FullScript Then
            If comp_table(0) Then
                s = s & ",tab1=" & enquote(table(0), """", """", """")
            Else
                s = s & ",query1=(" & query(0) & ")"
            End If
        End If

        If dbname(0) <> "" Then
            s = s & ",dbs1=" & dbname(0)
        End If
        If Not Doing_Comp_Mult Or FullScript Then
            If pklist(0) <> "" Then
                s = s & ",pk1=(" & pklist(0) & ")"
            End If
            If cols(0) <> "" Then
                s = s & ",cols1=(" & cols(0) & ")"
            End If
        End If

        If Not Doing_Comp_Mult Or FullScript Then
            If comp_table(1) Then
                s = s & ",tab2=" & enquote(table(1), """", """", """")
            Else
                s = s & ",query2=(" & query(1) & ")"
            End If
        End If

        If dbname(1) <> "" Then
            s = s & ",dbs2=" & dbname(1)
        End If
        If Not Doing_Comp_Mult Or FullScript Then
            If pklist(1) <> "" Then
                s = s & ",pk2=(" & pklist(1) & ")"
            End If
            If cols(1) <> "" Then
                s = s & ",cols2=(" & cols(1) & ")"
            End If
        End If
        ' Each filter is written only when its own side is a table, not a query.
        If comp_table(0) Then
            If whereclause(0) <> "" Then
                s = s & ",filter1=(" & whereclause(0) & ")"
            End If
        End If
        If comp_table(1) Then
            If whereclause(1) <> "" Then
                s = s & ",filter2=(" & whereclause(1) & ")"
            End If
        End If

        If compare_blobs Then
            s = s & ",blobs=y"
        End If
        If showdiff Then
            s = s & ",showdiff=y"
        End If
        ' Script options mean nothing without script generation, so they are all skipped when the
        ' flag is compare_none.
        If gen_sql_flag <> datacomp_resync.compare_none Then
            s = s & ",genscript=" & CStr(Me.gen_sql_flag)
            ' Written only when it differs from the default, e.g. a name under the query folder
            ' other than datacomp_script.sql.
            If Me.gen_filename(0) <> DATACOMP_DEFAULT_GENFILE Then
                s = s & ",genfile=" & Me.gen_filename(0)
            End If
            If show_script_file <> 0 Then
                s = s & ",showscript=" & CStr(Me.show_script_file)
            End If
            ' The separate file names are written in U, I, D order from indexes 1, 2 and 3;
            ' gensepfilesonly is written only when separate files are on.
            If gen_sepfiles Then
                s = s & ",genfileU=" & Me.gen_filename(1)
                s = s & ",genfileI=" & Me.gen_filename(2)
                s = s & ",genfileD=" & Me.gen_filename(3)
                If gen_sepfiles_only Then
                    s = s & ",gensepfilesonly=y"
                End If
            End If
        End If

        ' do_report defaults to True, so only the "n" case needs writing.
        If Not do_report Then
            s = s & ",rpt=n"
        End If
        If report_filename <> DATACOMP_DEFAULT_RPTFILE Then
            s = s & ",rptfile=" & Me.report_filename
        End If
        If report_show Then
            s = s & ",rptshow=y"
        End If
        If maxrows > 0 Then
            s = s & ",maxrows=" & CStr(maxrows)
        End If
        If maxdiffs > 0 Then
            s = s & ",maxdiffs=" & CStr(maxdiffs)
        End If
        If matchcase Then
            s = s & ",case=y"
        End If
        If matchnulls Then
            s = s & ",nulls=y"
        End If
        If appendmode Then
            s = s & ",append=y"
        End If
        ' The delay is written only when positive, and the parameterized-query flag only when
        ' cleared, since its default is True.
        If twopass Then
            s = s & ",twopass=y"
            If twopass_delay > 0 Then
                s = s & ",twopass_delay=" & CStr(twopass_delay)
            End If
            If Not twopass_use_parameterized_query Then
                s = s & ",twopass_parm=n"
            End If
        End If

        If Me.gen_diff Then
            s = s & ",gendiff=y"
            If diff_file <> DATACOMP_DEFAULT_DIFFFILE Then
                s = s & ",diff_file=" & diff_file
            End If
        End If
        If ignore_diff_in_tstamp_scale Then
            s = s & ",ignore_tstamp_scale=y"
        End If
        ' Masks are wrapped in double quotes (Chr(34)), unlike the bracketed values such as
        ' filter1.
        If orderby_mask(0) <> "" Then
            s = s & ",orderby1=" & Chr(34) & Me.orderby_mask(0) & Chr(34)
        End If
        If orderby_mask(1) <> "" Then
            s = s & ",orderby2=" & Chr(34) & Me.orderby_mask(1) & Chr(34)
        End If
        s = s & ",numcomp=" & numeric_compare

        ' These three default to True, so only a cleared flag is written.
        If gen_sql_flag <> datacomp_resync.compare_none Then
            If Not gen_inserts Then
                s = s & ",geninserts=n"
            End If
            If Not gen_updates Then
                s = s & ",genupdates=n"
            End If
            If Not gen_deletes Then
                s = s & ",gendeletes=n"
            End If
        End If
        If gen_sql_flag <> datacomp_resync.compare_none Then
            If gen_updates_as_delete_insert Then
                s = s & ",gen_upd_as_del_insrt=y"
            End If
        End If
        ' When the Excel report is on, all five of its entries are written, default values
        ' included.
        If xl_rpt_write Then
            s = s & ",xlrpt=y"
            s = s & ",xlrpt_file=(" & xl_rpt_filename & ")"
            s = s & ",xlrpt_sheet=(" & xl_rpt_sheetname & ")"
            s = s & ",xlrpt_format=" & xl_rpt_file_format
            ' lowercase is never assigned, so its default False is what set_yn receives.
            s = s & ",xlrpt_onlydiff=" & set_yn(xl_rpt_onlydiff, lowercase)
        End If

        'now return the string
        Return s
    End Function
    ''' <summary>
    ''' Returns an empty string on success or a message naming the problem. s is ByRef, so stripping
    ''' the prefix also changes the caller's string. The options are reset to defaults before
    ''' parsing, so any key the spec omits ends up at its default; only the last unknown key is
    ''' reported, since each one overwrites the message.
    ''' </summary>
    Public Function FromString(ByRef s As String) As String
        'returns a meaningful message string if it fails
        On Error GoTo ErrHand

        Dim i As Short
        Dim parm As String = ""
        Dim value As String = ""

        FromString = ""

        If Not Doing_Comp_Mult Then
            ' The prefix is 14 characters; Mid from position 16 also skips the separator after it,
            ' so "--aqt datacomp,tab1=X" leaves "tab1=X".
            If Left(s, 14) = "--aqt datacomp" Then
                s = Mid(s, 16)      'skip to the parameters after command name
            Else
                Return "Not an AQT datacomp spec"
            End If
        End If

        'set all parameters to defaults
        SetDefaults()

        'split it up
        splitup_line(s, ",", True, True)

        'and look at and save values in the option list
        For i = 1 To words_count
            'look for the '=' 
            split_two(words(i), "=", parm, value, True)
            ' Each word from the split above is divided at the first "=" into parm and value;
            ' trimming the key lets " tab1=X" match "tab1".
            parm = Trim(parm)
            Select Case parm
                Case "tab1"
                    Me.table(0) = value
                Case "dbs1"
                    Me.dbname(0) = value
                Case "pk1"
                    ' To_String writes pk1 and the other bracketed values inside parentheses, and
                    ' removebrak is applied to them here on the way back.
                    Me.pklist(0) = removebrak(value)
                Case "cols1"
                    Me.cols(0) = removebrak(value)
                Case "tab2"
                    Me.table(1) = value
                Case "dbs2"
                    Me.dbname(1) = value
                Case "pk2"
                    Me.pklist(1) = removebrak(value)
                Case "cols2"
                    Me.cols(1) = removebrak(value)
                Case "filter1"
                    Me.whereclause(0) = removebrak(value)
                Case "filter2"
                    Me.whereclause(1) = removebrak(value)
                Case "blobs"
                    ' Only "y" in any case turns this on; other keys use is_yes instead.
                    Me.compare_blobs = LCase(value) = "y"

                Case "genscript"
                    ' The text is converted implicitly to Short; text that cannot be converted
                    ' raises an error that ErrHand handles.
                    Me.gen_sql_flag = value
                Case "genfile"
                    Me.gen_filename(0) = value

                Case "rpt"
                    Me.do_report = LCase(value) = "y"
                Case "rptfile"
                    Me.report_filename = value
                Case "rptshow"
                    Me.report_show = is_yes(value)

                Case "maxrows"
                    ' Val reads leading digits and gives 0 for non-numeric text, so "12abc"
                    ' becomes 12 and "abc" becomes 0.
                    Me.maxrows = Val(value)
                Case "maxdiffs"
                    Me.maxdiffs = Val(value)
                Case "case"
                    Me.matchcase = LCase(value) = "y"
                Case "nulls"
                    Me.matchnulls = LCase(value) = "y"
                Case "showdiff"
                    Me.showdiff = LCase(value) = "y"

                ' Setting the query also marks that side as a query, so tab1 and query1 may come
                ' in either order.
                Case "query1"
                    Me.query(0) = removebrak(value)
                    Me.comp_table(0) = False
                Case "query2"
                    Me.query(1) = removebrak(value)
                    Me.comp_table(1) = False

                Case "append"
                    Me.appendmode = is_yes(value)
                ' Any one of genfileU, genfileI or genfileD turns separate script files on.
                Case "genfileU"
                    Me.gen_filename(1) = value
                    Me.gen_sepfiles = True
                Case "genfileI"
                    Me.gen_filename(2) = value
                    Me.gen_sepfiles = True
                Case "genfileD"
                    Me.gen_filename(3) = value
                    Me.gen_sepfiles = True
                Case "gensepfilesonly"
                    Me.gen_sepfiles_only = is_yes(value)

                Case "twopass"
                    Me.twopass = is_yes(value)
                Case "twopass_delay"
                    Me.twopass_delay = Val(value)

                Case "gendiff"
                    Me.gen_diff = is_yes(value)
                Case "diff_file"
                    Me.diff_file = value
                Case "diff_file_in"
                    Me.diff_file_in = value
                Case "twopass_parm"
                    twopass_use_parameterized_query = is_yes(value)
                Case "ignore_tstamp_scale"
                    Me.ignore_diff_in_tstamp_scale = is_yes(value)
                Case "orderby1"
                    Me.orderby_mask(0) = value
                Case "orderby2"
                    Me.orderby_mask(1) = value
                Case "numcomp"
                    Me.numeric_compare = Val(value)
                Case "geninserts"
                    Me.gen_inserts = is_yes(value)
                Case "genupdates"
                    Me.gen_updates = is_yes(value)
                Case "gendeletes"
                    Me.gen_deletes = is_yes(value)
                Case "gen_upd_as_del_insrt"
                    Me.gen_updates_as_delete_insert = is_yes(value)
                Case "showscript"
                    ' Guards the Short assignment so that a non-numeric value falls back to 0
                    ' instead of raising an error.
                    If IsNumeric(value) Then
                        show_script_file = value
                    Else
                        show_script_file = 0
                    End If
                Case "xlrpt"
                    xl_rpt_write = is_yes(value)
                Case "xlrpt_file"
                    xl_rpt_filename = removebrak(value)
                Case "xlrpt_sheet"
                    xl_rpt_sheetname = removebrak(value)
                Case "xlrpt_format"
                    xl_rpt_file_format = value
                Case "xlrpt_onlydiff"
                    xl_rpt_onlydiff = is_yes(value)
                Case Else
                    ' The loop continues after an unknown key, so the remaining keys are still
                    ' applied.
                    FromString = "Unknown parameter: " & parm
            End Select

        Next i

        Exit Function
' The error is shown through err_msg_simple, and the function returns whatever message was set
' before the error, which is empty unless an unknown key came first.
ErrHand:

        err_msg_simple("AQTCompOptions>FromString", Err.Description, "")
        Exit Function

    End Function
    ''' <summary>
    ''' ReDim without Preserve replaces each array: a bound of 1 gives elements 0 and 1, and a bound
    ''' of 3 gives four elements.
    ''' </summary>
    Public Sub SetDefaults()
        ReDim Me.comp_table(1)
        ReDim Me.table(1)
        ReDim Me.pklist(1)
        ReDim Me.cols(1)
        ReDim Me.query(1)
        ReDim Me.dbname(1)
        ReDim Me.whereclause(1)
        ReDim Me.gen_filename(3)
        ReDim Me.orderby_mask(1)

        ReDim Me.actual_gen_filename(3)
        ReDim Me.DL_gen_filename(3)

        Dim i As Short

        'setup default file names
        SetDefaultFileNames()

        'detailed options dialog variables
        For i = 0 To 1
            table(i) = ""
            dbname(i) = ""
            pklist(i) = ""
            comp_table(i) = True
            cols(i) = ""
            query(i) = ""
            whereclause(i) = ""
            orderby_mask(i) = ""
        Next i
        compare_blobs = False
        showdiff = False
        gen_sql_flag = datacomp_resync.compare_none
        ' SetDefaultFileNames above must run first so that this and the other default names are
        ' filled in.
        gen_filename(0) = DATACOMP_DEFAULT_GENFILE
        do_report = True
        report_filename = DATACOMP_DEFAULT_RPTFILE
        report_show = False
        maxrows = 0
        maxdiffs = 0
        matchcase = False
        matchnulls = False
        appendmode = False
        gen_sepfiles = False
        gen_sepfiles_only = False
        SetScriptFileNames()
        For i = 0 To 3
            actual_gen_filename(i) = ""
            DL_gen_filename(i) = ""
        Next i

        twopass = False
        twopass_delay = 0

        diff_file = DATACOMP_DEFAULT_DIFFFILE
        diff_file_in = ""

        gen_diff = False
        ignore_diff_in_tstamp_scale = False
        orderby_mask(0) = ""
        orderby_mask(1) = ""
        ' To_String always writes this value, so 1 reads back as 1.
        numeric_compare = 2
        actual_reportfile = ""
        actual_diff_file = ""
        actual_diff_in = ""

        twopass_use_parameterized_query = True

        doing_mult_compare = False

        gen_inserts = True
        gen_updates = True
        gen_deletes = True
        gen_updates_as_delete_insert = False
        show_script_file = 0

        xl_rpt_write = False
        xl_rpt_filename = DATACOMP_DEFAULT_XLRPT
        ' The sheet name is kept as this literal text; To_String writes it back inside
        ' parentheses.
        xl_rpt_sheetname = "<tname>"
        xl_rpt_file_format = "2010"
        xl_rpt_onlydiff = True

        ' The counters are cleared here too, so a freshly parsed or cloned object starts with zero
        ' counts.
        Call reset_counts()
        Return

    End Sub
    ''' <summary>
    ''' Builds the four default names from opt.querydir: with a query folder of C:\q, the script is
    ''' C:\q\datacomp_script.sql, or C:\q\compare\datacomp_script.sql in multi-compare mode. sfix is
    ''' empty in both branches, so only the folder differs.
    ''' </summary>
    Private Sub SetDefaultFileNames()
        'file names depend on if we are doing compare multi or not
        Dim cpath As String
        Dim sfix As String
        sfix = ""
        cpath = opt.querydir.value
        If Doing_Comp_Mult Then
            cpath = cpath & "\compare"
            sfix = ""
        End If

        DATACOMP_DEFAULT_GENFILE = cpath & "\" & "datacomp_script" & sfix & ".sql"
        DATACOMP_DEFAULT_RPTFILE = cpath & "\" & "datacomp_report" & sfix & ".txt"
        DATACOMP_DEFAULT_DIFFFILE = cpath & "\" & "datacomp_diff" & sfix & ".txt"
        DATACOMP_DEFAULT_XLRPT = cpath & "\" & "datacomp_xlrpt" & sfix & ".xlsx"

    End Sub

    Public Sub reset_counts()
        'reset row counts
        report_rows_written = 0

        rows_read1 = 0
        rows_read2 = 0
        rows_compared_ok = 0
        rows_in_tab1_not_in_tab2 = 0
        rows_in_tab2_not_in_tab1 = 0
        rows_different = 0

        comp_rc = 0

        num_script_statements = 0
        num_script_statementsA = 0
        num_script_statementsU = 0
        num_script_statementsI = 0
        num_script_statementsD = 0
    End Sub
    ''' <summary>
    ''' Doing_Comp_Mult must be set before SetDefaults, because the default folder and file names
    ''' depend on it.
    ''' </summary>
    Public Sub New(Optional ByVal DoingCompMult As Boolean = False)
        MyBase.New()
        Doing_Comp_Mult = DoingCompMult
        SetDefaults()
        Return
    End Sub
    ''' <summary>
    ''' Copies through the spec text, so the copy gets only what To_String writes; counters and the
    ''' actual_ and DL_ file names are left at their defaults in the copy.
    ''' </summary>
    Public Function Clone() As Object
        Dim copy As New datacomp_options_type(Doing_Comp_Mult)
        copy.FromString(To_String())
        Clone = copy
    End Function
    Public Sub SetScriptFileNames()
        Dim f As String = gen_filename(0)
        gen_filename(1) = file_addtoname(f, "U")
        gen_filename(2) = file_addtoname(f, "I")
        gen_filename(3) = file_addtoname(f, "D")
    End Sub
    Public ReadOnly Property DoingMultCompare() As Boolean
        Get
            Return Doing_Comp_Mult
        End Get
    End Property
    ''' <summary>
    ''' InStr returns 0 when "&lt;" is absent, so a name such as C:\q\s.sql gives True and any name
    ''' containing "&lt;" gives False.
    ''' </summary>
    Public ReadOnly Property IsSingleScriptFile() As Boolean
        Get
            Return InStr(Me.gen_filename(0), "<") = 0
        End Get
    End Property
End Class
