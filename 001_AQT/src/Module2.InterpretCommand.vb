' Parses and runs one AQT command line: the first word after the line's five-character prefix
' picks a command, its comma-separated KEY=VALUE pairs are checked against that command's
' permitted names and mandatory flags, and the command is then dispatched to an
' interpret_aqtcomm_* handler. Each handler reports success with an empty string or failure with a
' message, and the dispatcher turns that into its own return value and the caller's res status
' text. The handlers here mostly write module-level state (complist, batch settings, opt, include
' file) that later processing reads. Commands with their own option parsers receive the raw line
' and bypass the generic checks.
Option Strict Off
Option Explicit On
Imports Xceed
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports Syncfusion.Windows.Forms.Edit
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms


Partial Module Module2
    ''' <summary>
    ''' Returns "" (or the lookup message) on success, a "***ERROR: " text when a handler fails, or
    ''' a validation message for bad input. res is cleared first and set to "Command Processed OK"
    ''' only if a handler left it empty. new_db is replaced only when CONNECT or USE produce a
    ''' database; otherwise it keeps the caller's value.
    ''' </summary>
    Public Function interpret_aqtcomm(ByRef inline As String, ByRef db As AQTDatabase, ByRef new_db As AQTDatabase, Optional ByRef res As String = "", Optional ByRef stat As ToolStripStatusLabel = Nothing, Optional ByRef ca As Button = Nothing, Optional ByVal abortbutton As ToolStripButton = Nothing) As String

        ' Only nparms - 6 = 26 parameter slots are used for splitting and for padding the
        ' mandatory-flag string; index 0 of the arrays is never filled by the parse loop.
        Const nparms As Short = 32
        Dim numentries, parmind, j As Short, parmname As String, cmdno As Short, parmnames As String
        Dim parmlist(nparms) As String, parmkeys(nparms) As String, parmvalue(nparms) As String, parmno(nparms) As Short
        Dim stmtname As String, options As String = "", chkmand As String = "", p_name, p_value As String
        Dim mess As String = ""
        Dim noerr As Boolean
        Dim comm, sdbs, suser, spwd As String, valid_type As Boolean
        Dim outline As String = "", connas, oldow, conns As String
        Dim scomm, nparm As String
        Dim l As Short = 0
        Dim newd As AQTDatabase = Nothing
        Dim firstword, rest As String, i As Short

        ' Any runtime error in parsing or in a handler that does not trap its own errors ends at
        ' err_ with the error description as the result.
        On Error GoTo err_
        parmname = ""
        p_name = ""
        'Extract first word from inline string and lookup in list of acceptable commands
        rest = Trim(Mid(inline, 6))
        res = ""
        parmnames = "OUTPUT,CONNECT,QUERYINFO,PARMS,USE,COMPSCHEMA,STARTUP,OPTIONS,INCLUDE,QUERYPARM,SETPARM,LOAD,DATACOMP,EXPORT,TRAN,DISCONNECT,CLOSEXL,LAYOUT,RENAMEBUTT,CLOSEXLFILE,CHART,SHOWREG,OBJCOMP,LOADMULT,DELPARM,SLEEP,DATACOMPMULT,ACTIVATE,DEACTIVATE,GENDDL,WRITEMSG,SETENV"
        If dbug Then mod_trace("aqtcomm", inline, "", "", "", "", "", "", "")
        ' Splits at the first comma only: for "CONNECT,DBS=x,USER=y" the command word is CONNECT
        ' and p_name keeps "DBS=x,USER=y" for parameter parsing.
        Call split_two(rest, ",", parmname, p_name, True)
        ' find_parm gives the 1-based position of the word in the list and 0 when absent, so
        ' CONNECT yields 2; the Case numbers below must stay in step with this list's order.
        cmdno = find_parm(parmnames, parmname)
        Select Case cmdno
            ' Unknown command: chkmand stays empty, so the check after this Select returns mess to
            ' the caller.
            Case 0
                mess = "Function " & UCase(parmname) & " not found. Specify one of: " & parmnames
            Case 1, 14 'OUTPUT, EXPORT
                ' OUTPUT and EXPORT parse the whole line with their own option reader; any message
                ' from it is returned as is, without the "***ERROR" prefix.
                interpret_aqtcomm = export_set_options(inline)
                If Len(interpret_aqtcomm) > 0 Then
                    'Error in export options
                    Exit Function
                End If
                ' Jumping to exec_comm skips the generic parameter checks, so numentries stays 0
                ' for these commands.
                GoTo exec_comm
            Case 2 'connect
                ' chkmand lists the accepted parameter names in order; options holds one Y/N per
                ' name at the same position, Y meaning the parameter is mandatory.
                chkmand = "CONN,DBS,USER,PWD,EPWD,DATABASE,PROMPT,CONNECTAS"
                options = "NNNNNNNN"

            Case 3 'queryinfo
                mess = ""

            Case 4 'parms
                chkmand = "PARMNO,VALUE,DTYPE,PTYPE,PARMNAME"
                options = "YNNNN"

            Case 5, 16 'use, DISCONNECT
                chkmand = "DBS"
                options = "Y"

            Case 6 'compschema
                chkmand = "DBS1,SCHEMA1,OBJECT1,DBS2,SCHEMA2,OBJECT2,DBNAME2,FILTER,METHOD,COLMETHOD,FILE,FILEMODE,REPORT"
                ' DBS1, DBS2 and FILE (positions 1, 4 and 11) are mandatory; REPORT has no flag
                ' here and gets an N from the padding below.
                options = "YNNYNNNNNNYN"

            Case 7 'startup
                chkmand = "MODE,RETURNAPP,INFILE,OUTFILE"
                options = "YNNNN"

            Case 8 'options
                chkmand = "SDELIM,STOPONERROR,DEBUG,LOBDIR,UR,DATEFORMAT,TIMEFORMAT,SETEXITCODE,MAXROWS"
                options = "NNNNN"

            Case 9 'include
                chkmand = "FILE,NOTFOUNDERROR,DELIM"
                options = "YNN"

            Case 10 'queryparm
                chkmand = "PARM,DESC,PWD,SELECT,VALUE,FILEDIR,FILETYPE"
                options = "YNNNN"

            Case 11 'setparm
                chkmand = "PARM,VALUE"
                options = "YYN"

            Case 12 'LOAD
                chkmand = ""
                interpret_aqtcomm = load_options.FromString(inline, True)
                If Len(interpret_aqtcomm) > 0 Then
                    'Error in options
                    Exit Function
                End If
                GoTo exec_comm

            Case 13  'datacomp
                chkmand = ""
                interpret_aqtcomm = datacomp_set_options(inline)
                If Len(interpret_aqtcomm) > 0 Then
                    'Error in export options
                    Exit Function
                End If
                GoTo exec_comm

            Case 15 'TRAN
                chkmand = "MODE"
                options = "Y"

            Case 18 'LAYOUT
                chkmand = "FILE"
                options = "Y"

            Case 20 'CLOSEXLFILE
                chkmand = "FILE"
                options = "Y"

            Case 19 'RENAMEBUTT
                chkmand = "NAME"
                options = "Y"

            Case 21 ' CHART
                chkmand = ""
                ' These commands read their parameters from inline inside their own handler, so no
                ' names are validated here.
                GoTo exec_comm

            Case 22 ' SHOWREG
                chkmand = ""
                GoTo exec_comm

            Case 23 ' OBJCOMP
                chkmand = ""
                GoTo exec_comm

            Case 24 ' LOADMULT
                chkmand = ""
                GoTo exec_comm

            Case 25 ' DELPARM
                chkmand = "PARM"
                options = "Y"

            Case 26 ' SLEEP
                chkmand = "FOR,UNTIL"
                options = "NN"

            Case 27 'DATACOMPMULT
                chkmand = ""
                GoTo exec_comm

            Case 28, 29 ' activate, deactivate
                chkmand = "USERNAME,COMMENTS"
                options = "YN"

            Case 30  'GENDDL
                chkmand = ""
                GoTo exec_comm

            Case 31  'WRITEMSG
                chkmand = "MSG"
                options = "Y"

            Case 32  'SETENV
                chkmand = "PARM,VALUE,SCOPE"
                options = "YYN"
        End Select

        ' Only QUERYINFO, an unknown command and CLOSEXL reach here with an empty chkmand; CLOSEXL
        ' is exempted so it still runs, the other two return mess directly.
        If Len(chkmand) = 0 And cmdno <> 17 Then
            interpret_aqtcomm = mess
            Exit Function
        End If

        ' Pads with N so every parameter position has a flag, even when the literal above is
        ' shorter than the name list.
        options = options & New String(Chr(Asc("N")), nparms - 6)
        numentries = splitup_line_simple(p_name, ",", nparms - 6, parmlist, True, False, True, True, "", False, False, False)

        'Check input for mandatory parameters (marked in chkmand) 

        For parmind = 1 To numentries
            ' Each entry splits at its first "=", e.g. "USER=abc" gives key USER and value abc;
            ' parmno then holds the key's position in chkmand.
            Call split_two(parmlist(parmind), "=", parmkeys(parmind), parmvalue(parmind), True)
            parmno(parmind) = find_parm(chkmand, parmkeys(parmind))
            ' OPTIONS accepts names outside chkmand; they keep parmno 0 and are looked up as
            ' general options by interpret_aqtcomm_options.
            If cmdno = 8 Then 'options command
                'do nothing

            Else
                If parmno(parmind) = 0 Then
                    interpret_aqtcomm = "Parameter " & UCase(parmkeys(parmind)) & " of function " & _
                           UCase(parmname) & " is invalid. Specify one of: " & chkmand
                    Exit Function
                Else
                    ' A supplied parameter clears its mandatory flag, so only missing mandatory
                    ' names keep a Y.
                    Mid(options, parmno(parmind), 1) = "N"
                End If
            End If
        Next parmind
        ' Example: "COMPSCHEMA,DBS1=a,DBS2=b" leaves position 11 as Y; chkmand is re-split into
        ' parmlist to recover that name, giving "Parameter FILE of function COMPSCHEMA is
        ' mandatory, but not given".
        For parmind = 1 To Len(options)
            If Mid(options, parmind, 1) = "Y" Then
                ' parmlist is overwritten here, which is harmless because the function exits right
                ' after building the message.
                numentries = splitup_line_simple(chkmand, ",", nparms - 6, parmlist, True, False, False, False, "", False, False, False)
                interpret_aqtcomm = "Parameter " & parmlist(parmind) & " of function " & _
                       UCase(parmname) & " is mandatory, but not given"
                Exit Function
            End If
        Next

' From here parmno and parmvalue carry the validated parameters into the handler chosen by cmdno.
exec_comm:
        Select Case cmdno

            Case 1, 14 'OUTPUT, EXPORT
                ' Outside batch mode a batch-only export is skipped: output mode is cleared and no
                ' output statement is recorded, and the command still counts as successful.
                If export_options.batchonly And Not batchmode Then
                    new_smode = ""
                    is_output_stmt = False
                Else
                    outline = interpret_aqtcomm_output(numentries, parmno, parmvalue)
                End If

            Case 2 'connect
                outline = interpret_aqtcomm_connect(numentries, parmno, parmvalue, newd) 'connect to new db
                ' newd is filled by the handler; a Nothing result leaves the caller's new_db
                ' unchanged.
                If Not newd Is Nothing Then
                    new_db = newd
                End If

            Case 3 'queryinfo

            Case 4 'parms
                outline = interpret_aqtcomm_parms(db, numentries, parmno, parmvalue)

            Case 5 'use
                outline = interpret_aqtcomm_use(numentries, parmno, parmvalue, newd)
                If Not newd Is Nothing Then
                    new_db = newd
                End If
                If dbug Then
                    mod_trace("aqtcomm.newdbs=", get_dbname(newd), "", "", "", "", "", "", "")
                End If

            Case 6 'COMPSCHEMA
                outline = interpret_aqtcomm_compschema(numentries, parmno, parmvalue)

            Case 7 'STARTUP
                outline = interpret_aqtcomm_startup(numentries, parmno, parmvalue)

            Case 8 'options
                outline = interpret_aqtcomm_options(numentries, parmno, parmvalue, db, parmkeys)

            Case 9 'INCLUDE
                outline = interpret_aqtcomm_include(numentries, parmno, parmvalue)

            Case 10 'queryparm
                outline = interpret_aqtcomm_queryparm(db, numentries, parmno, parmvalue)

            Case 11 'setparm
                outline = interpret_aqtcomm_setparm(db, numentries, parmno, parmvalue)

            Case 12 'load
                outline = interpret_aqtcomm_load(inline, stat, ca, res, l)

            Case 13  'datacomp
                outline = interpret_aqtcomm_datacomp(inline, stat, ca, res, noerr)

            Case 15 'TRAN
                outline = interpret_aqtcomm_tran(numentries, parmno, parmvalue, db)

            Case 16 'DISCONNECT
                outline = interpret_aqtcomm_disconnect(numentries, parmno, parmvalue)

            Case 17 'CLOSEXL
                outline = interpret_aqtcomm_closexl()

            Case 18 'LAYOUT
                outline = interpret_aqtcomm_layout(numentries, parmno, parmvalue)

            Case 19 'renamebutt
                outline = interpret_aqtcomm_renamebutt(parmvalue)

            Case 20 'closexlfile
                outline = interpret_aqtcomm_closexl_file(parmvalue)

            Case 21 'CHART
                outline = interpret_aqtcomm_chart(inline, db, stat, ca, res)

            Case 22 'SHOWREG
                outline = interpret_aqtcomm_showreg()

            Case 23 'OBJCOMP
                outline = interpret_aqtcomm_objcomp(db, inline, stat, ca, res, abortbutton)

            Case 24 'LOADMULT
                outline = interpret_aqtcomm_loadmult(inline, stat, ca, res)

            Case 25 'DELPARM
                outline = interpret_aqtcomm_delparm(numentries, parmno, parmvalue)

            Case 26 'SLEEP
                outline = interpret_aqtcomm_sleep(numentries, parmno, parmvalue)

            Case 27 'DATACOMPMULT
                outline = interpret_aqtcomm_compmult(inline, stat, ca, res)

            Case 28 'activate
                outline = interpret_aqtcomm_activate(True, numentries, parmno, parmvalue)

            Case 29 'deactivate
                outline = interpret_aqtcomm_activate(False, numentries, parmno, parmvalue)

            Case 30 'GENDDL
                outline = interpret_aqtcomm_ddlgen(inline, stat, ca, res, abortbutton)

            Case 31  'WRITEMSG
                outline = interpret_aqtcomm_writemsg(numentries, parmno, parmvalue)
            Case 32  'SETENV
                outline = interpret_aqtcomm_setenv(numentries, parmno, parmvalue)

        End Select

        ' For DATACOMP the success flag is not derived from outline; it keeps whatever value noerr
        ' holds after the call that receives it.
        If cmdno <> 13 Then
            noerr = Len(outline) = 0
        End If
        ' Every handler error is reported with the "***ERROR: " prefix so the caller can tell it
        ' from a plain message.
        If Not noerr Then
            interpret_aqtcomm = "***ERROR: " & outline
        Else
            ' A handler that already wrote status text into res keeps it; only an empty res gets
            ' the default.
            If Len(res) = 0 Then
                res = "Command Processed OK"
            End If
            interpret_aqtcomm = mess
        End If

        Exit Function
err_:
        interpret_aqtcomm = "Error interpretting command: " & Err.Description

    End Function
    ''' <summary>
    ''' The parameter arrays are not read: success depends only on check_file(False), after which
    ''' output mode becomes "F" with the output sequence restarted at 0.
    ''' </summary>
    Public Function interpret_aqtcomm_output(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        Dim res As String = ""
        Dim mess As String
        mess = check_file(False)
        If mess <> "" Then
            res = mess
        Else
            new_smode = "F"
            outseq = 0
            is_output_stmt = True
        End If
        Return res
    End Function
    ''' <summary>
    ''' Returns True only for the six listed form names; any other name, including an empty one,
    ''' gives False.
    ''' </summary>
    Function is_mdi_child(ByRef formname As String) As Boolean
        is_mdi_child = formname = "dbadata" Or formname = "dbagui" Or formname = "dbatab" _
         Or formname = "dbasql" Or formname = "dbaoraout" Or formname = "admmon"
    End Function

    ''' <summary>
    ''' complist is module-level and outlives the call; the settings below are reset each time, but
    ''' db1, db2, dbname2, filter and file keep their values from an earlier COMPSCHEMA unless given
    ''' again.
    ''' </summary>
    Public Function interpret_aqtcomm_compschema(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        On Error GoTo err_
        Dim parmind As Short, vallist, mess As String
        Dim i, parmbit As Short
        If complist Is Nothing Then
            complist = New AQTCompList
        End If
        complist.filerep = False '"APPEND"
        complist.schema1 = "" 'copy as default - since db1 is current one
        complist.schema2 = ""
        complist.query1 = ""
        complist.query2 = ""
        complist.compcols = False
        complist.compbycol = True
        complist.reportall = True
        interpret_aqtcomm_compschema = ""
        ' Starts at index 0, which is never filled by the parser and has parmnum 0, so it matches
        ' no Case; the parameter numbers follow the order of the COMPSCHEMA name list in
        ' interpret_aqtcomm.
        For parmind = 0 To numentries
            Select Case parmnum(parmind)
                Case 1  'DBS1
                    complist.db1 = Databases.GetDBWithName(parmvalue(parmind))
                    If complist.db1 Is Nothing Then
                        mess = "Dbs " & parmvalue(parmind) & " not found"
                    End If
                Case 4  'DBS2
                    complist.db2 = Databases.GetDBWithName(parmvalue(parmind))
                    If complist.db2 Is Nothing Then
                        mess = "Dbs " & parmvalue(parmind) & " not found"
                    End If
                Case 2 'schema1
                    complist.schema1 = parmvalue(parmind)
                Case 5 'schema2
                    complist.schema2 = parmvalue(parmind)
                Case 3  'query1
                    ' OBJECT1 and OBJECT2 (positions 3 and 6) are stored as the queries used to
                    ' pick objects on each side.
                    complist.query1 = parmvalue(parmind)
                Case 6 'query2
                    complist.query2 = parmvalue(parmind)
                Case 7 'dbname2
                    complist.dbname2 = parmvalue(parmind)
                Case 8  ' FILTER
                    complist.filter_Renamed = parmvalue(parmind)
                Case 11
                    complist.file = parmvalue(parmind)
                Case 9  'METHOD
                    vallist = "FAST,FULL"
                    ' An invalid value records the message but the assignment below still runs;
                    ' the message ends the loop at the check after the Select.
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        mess = "Compare method " & UCase(parmvalue(parmind)) & " invalid. Specify one of: " & vallist
                    End If
                    ' FAST is position 1 and FULL position 2, so only FULL turns on column
                    ' comparison.
                    complist.compcols = parmbit = 2
                Case 10 'COLMETHOD
                    vallist = "COLNO,NAME"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        mess = "Column compare method " & parmvalue(parmind) & " invalid. Specify one of: " & vallist
                    End If
                    ' COLNO (1) compares columns by position, NAME (2) sets compbycol False.
                    complist.compbycol = parmbit = 1
                Case 12 'FILEMODE
                    vallist = "APPEND,REPLACE"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        mess = "File mode " & parmvalue(parmind) & " invalid. Specify one of: " & vallist
                    End If
                    ' APPEND (1) keeps filerep False, REPLACE (2) sets it True.
                    complist.filerep = parmbit = 2
                Case 13 'REPORT
                    vallist = "ALL,DIFF"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        mess = "Reporte " & parmvalue(parmind) & " invalid. Specify one of: " & vallist
                    End If
                    ' ALL (1) reports everything, DIFF (2) sets reportall False.
                    complist.reportall = parmbit = 1
            End Select
            If mess <> "" Then
                interpret_aqtcomm_compschema = mess
                Exit Function
            End If
        Next parmind
        ' A schema is required only when the database has a dbms_owner; otherwise any given schema
        ' is discarded.
        If Len(complist.db1.dbms_owner) > 0 Then
            If complist.schema1 = "" Then
                interpret_aqtcomm_compschema = " Parameter SCHEMA1 must be given"
                Exit Function
            End If
        Else
            complist.schema1 = ""
        End If
        If Len(complist.db2.dbms_owner) > 0 Then
            If complist.schema2 = "" Then
                interpret_aqtcomm_compschema = " Parameter SCHEMA2 must be given"
                Exit Function
            End If
        Else
            complist.schema2 = ""
        End If
        ' With no OBJECT2 the second side uses the same object query as the first.
        If complist.query2 = "" Then
            complist.query2 = complist.query1
        End If

        ' Runs the comparison with the collected settings; the function's result stays the empty
        ' string set earlier.
        do_tablist_compare(complist.db1, complist.query1, complist.schema1, complist.filter_Renamed, complist.db2, complist.query2, _
                      complist.schema2, complist.dbname2, complist.compcols, complist.compbycol, Nothing, Nothing, True, complist.file, complist.filerep, complist.reportall, Nothing)


        Exit Function
err_:
        interpret_aqtcomm_compschema = "Processing error: " & Err.Description

    End Function

    'Startup command
    Public Function interpret_aqtcomm_startup(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        On Error GoTo err_
        Dim parmind As Short, vallist, mess As String
        Dim parmbit As Short
        ' RETURNAPP and OUTFILE are cleared on each STARTUP, while INFILE keeps its old value
        ' unless given.
        batchapp = ""
        batchfileout = ""
        interpret_aqtcomm_startup = ""
        For parmind = 0 To numentries
            Select Case parmnum(parmind)
                Case 1  'MODE
                    ' Positions are BATCH=1, ONLINE=2, LINK=3, CONVERSE=4; startupmode stores that
                    ' number.
                    vallist = "BATCH,ONLINE,LINK,CONVERSE"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        mess = "Startup mode " & UCase(parmvalue(parmind)) & " invalid. Specify one of: " & vallist
                    End If
                    ' Any mode other than BATCH turns batchmode off; BATCH itself leaves batchmode
                    ' as it was.
                    If parmbit > 1 Then
                        batchmode = False
                    End If
                    If parmbit > 0 Then startupmode = parmbit

                Case 2 'RETURNAPP
                    batchapp = parmvalue(parmind)

                Case 3  'INFILE
                    batchfilein = parmvalue(parmind)
                Case 4  'OUTFILE
                    batchfileout = parmvalue(parmind)

            End Select
            If mess <> "" Then
                interpret_aqtcomm_startup = mess
                Exit Function
            End If
        Next parmind
        Exit Function
err_:
        interpret_aqtcomm_startup = "Processing error: " & Err.Description

    End Function
    'OPTIONS command

    Public Function interpret_aqtcomm_options(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String,
        db As AQTDatabase, ByVal parm_name() As String) As String
        'db is present current connection, (may be nothing)
        'parm_name are the names of the parameters in option command (only for later ones)
        On Error GoTo err_
        Dim parmind As Short, vallist, mess As String
        Dim parmbit As Short
        Dim suggopt, s As String
        Dim bval As Boolean
        Dim o_list As AQTDatabaseList
        Dim newd As AQTDatabase
        Dim this_db As AQTDatabase
        Dim o As AQTOptionBase
        Dim ev_val As Integer
        Dim opt_type As String

        interpret_aqtcomm_options = ""
        ' YES/NO switches map YES (position 1) to True and NO (position 2) to False; any other
        ' value returns "<NAME> is invalid. Specify one of: YES,NO".
        suggopt = " is invalid. Specify one of: YES,NO"
        For parmind = 0 To numentries
            Select Case parmnum(parmind)
                Case 1 'sdelim
                    ' The delimiter text is converted by batch_delim_decode before it is stored as
                    ' the batch statement delimiter.
                    batch_delim = batch_delim_decode(parmvalue(parmind))
                Case 2 ' stoponerror
                    vallist = "YES,NO"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        interpret_aqtcomm_options = "STOPONERROR" & suggopt
                        Exit Function
                    End If
                    batch_stoponerror = parmbit = 1
                Case 3 'debug
                    vallist = "YES,NO"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        interpret_aqtcomm_options = "DEBUG" & suggopt
                        Exit Function
                    End If
                    ' Turning debug on also initialises the debug output, and the database
                    ' environment is told the new setting and file either way.
                    dbug = parmbit = 1
                    If dbug And batchmode Then
                        Call batch_message("Debug information will be written to " & dbugfile, "")
                    End If
                    If dbug Then
                        init_dbug()
                    End If
                    dbenv.SetDebug(dbug, dbugfile)

                Case 4 'lobdir
                    If Not direxists(parmvalue(parmind)) Then
                        interpret_aqtcomm_options = "Directory " & parmvalue(parmind) & " does not exist"
                        Exit Function
                    Else
                        lobfiledir = parmvalue(parmind)
                    End If

                Case 5 'UR
                    vallist = "YES,NO"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        interpret_aqtcomm_options = "UR" & suggopt
                        Exit Function
                    End If
                    bval = parmbit = 1
                    ' UR needs a current connection because the isolation level is changed on that
                    ' database.
                    If db Is Nothing Then
                        interpret_aqtcomm_options = "Error: no database connection"
                        Exit Function
                    End If
                    ' An even txn_option is treated as lacking Uncommitted Read support, so a
                    ' request to enable it only produces a note.
                    If bval And db.txn_option Mod 2 = 0 Then
                        mess = "Note: your database does not support Uncommitted Read. This setting will be ignored"
                    Else
                        ' The notes set in this branch stop the loop and reach the caller as the
                        ' handler's result, which the dispatcher reports with the error prefix.
                        If db.dbobj.InTransaction Then
                            mess = "Note: you cannot change the Isolation Level while in Transaction Mode"
                        Else
                            If Len(db_isolation(db, bval)) > 0 Then
                                mess = "Note: error changing Isolation level. Setting will not be changed" & vbCrLf & errmsg
                            Else
                                opt.uncommitted_read.value = bval
                            End If
                        End If
                    End If

                Case 6 'date format
                    vallist = parmvalue(parmind)
                    ' An invalid format only shows a message box; the previous format is kept and
                    ' processing continues.
                    If InStr(vallist, "yyyy") = 0 Or InStr(vallist, "mm") = 0 Or InStr(vallist, "dd") = 0 Then
                        MsgBox("Date format must have: yyyy, mm (or mmm) and dd")
                    Else
                        opt.date_format.value = vallist
                        ' "mmm" is upper-cased first, so "dd-mmm-yyyy" becomes "dd-MMM-yyyy" and
                        ' the next Replace finds no lowercase "mm" left; "yyyy-mm-dd" becomes
                        ' "yyyy-MM-dd".
                        opt.date_format.value = Replace(opt.date_format.value, "mmm", "MMM")
                        opt.date_format.value = Replace(opt.date_format.value, "mm", "MM")
                    End If
                    ' Each connected database's own copy is refreshed from the global option, even
                    ' when the new format was rejected.
                    For Each this_db In Databases.Databases
                        this_db.aqtopt.date_format = opt.date_format.Value(this_db)
                    Next

                Case 7 'time format
                    vallist = parmvalue(parmind)
                    ' Time formats are checked for hh, nn and ss but stored without case
                    ' conversion.
                    If InStr(vallist, "hh") = 0 Or InStr(vallist, "nn") = 0 Or InStr(vallist, "ss") = 0 Then
                        MsgBox("Time format must have: hh, nn and ss")
                    Else
                        opt.time_format.value = vallist
                    End If
                    For Each this_db In Databases.Databases
                        this_db.aqtopt.time_format = opt.time_format.Value(this_db)
                    Next

                Case 8 'setexitcode
                    vallist = "YES,NO"
                    parmbit = find_parm(vallist, parmvalue(parmind))
                    If parmbit = 0 Then
                        interpret_aqtcomm_options = "SETEXITCODE" & suggopt
                        Exit Function
                    Else
                        batch_setexitcode = parmbit = 1
                    End If

                Case 9  'maxrows
                    ' A non-numeric MAXROWS value is ignored without any message.
                    If IsNumeric(parmvalue(parmind)) Then
                        ev_val = Val(parmvalue(parmind))
                        opt.maxrows.value = ev_val
                    End If

                Case 0 'general options

                    ' Slot 0 is skipped because it holds no parsed parameter; higher slots with
                    ' number 0 are the names not in the OPTIONS list.
                    If parmind > 0 Then
                        o = opt.get_option_from_name(parm_name(parmind))
                        If o Is Nothing Then
                            mess = "Unknown option """ & parm_name(parmind) & """"
                        ElseIf o.locked Then
                            mess = "Option is Locked and cannot be changed"
                        Else
                            opt_type = o.OptionType()
                            Select Case opt_type
                                Case "number"
                                    If IsNumeric(parmvalue(parmind)) Then
                                        ' Number options take the numeric value of the text, e.g.
                                        ' "250" gives 250.
                                        o.valueS = Val(parmvalue(parmind))
                                    Else
                                        mess = "Value not numeric"
                                    End If
                                Case "string"
                                    o.valueS = parmvalue(parmind)
                                    ' Changing the debug file name option re-points the debug
                                    ' output immediately.
                                    If o.name = opt.DebugFileName.name Then
                                        'need to reset debug file
                                        set_debug_file()
                                    End If
                                Case "boolean"
                                    vallist = "YES,NO"
                                    parmbit = find_parm(vallist, parmvalue(parmind))
                                    If parmbit = 0 Then
                                        interpret_aqtcomm_options = parm_name(parmind) & suggopt
                                        Exit Function
                                    Else
                                        ' Boolean options are stored as "y" or "n"; an option type
                                        ' not matched here is left unchanged without a message.
                                        o.valueS = If(parmbit = 1, "y", "n")
                                    End If

                                Case "color"
                                    mess = "This type of option cannot be set"

                            End Select
                        End If
                    End If

            End Select

            If mess <> "" Then
                interpret_aqtcomm_options = mess
                Exit Function
            End If
        Next parmind
        Exit Function
err_:
        interpret_aqtcomm_options = "Processing error: " & Err.Description

    End Function

    'INCLUDE command - set batchfile
    Public Function interpret_aqtcomm_include(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String

        On Error GoTo err_
        Dim parmind As Short, vallist, mess As String
        Dim selmess As Boolean
        Dim parmbit As Short
        interpret_aqtcomm_include = ""
        ' The include delimiter is reset on every INCLUDE, so it is Nothing unless DELIM is given
        ' this time.
        include_delim = Nothing
        For parmind = 0 To numentries
            Select Case parmnum(parmind)
                Case 1 ' file
                    include_fname = parmvalue(parmind)
                Case 2 'notfounderror
                    selmess = is_yes(parmvalue(parmind))
                Case 3  'DELIM
                    include_delim = batch_delim_decode(parmvalue(parmind))
            End Select
            If mess <> "" Then
                interpret_aqtcomm_include = mess
                Exit Function
            End If
        Next parmind

        ' Outside batch the user is warned, but the include file name is still set and checked
        ' below.
        If batchfile = "" Then
            MsgBox("INCLUDE statement ignored unless you are running in batch")
        End If
        ' A bare file name is resolved against batch_fdir; a name that has a directory part is
        ' used as given.
        If file_dir(include_fname) = "" Then    'only file name given
            include_fname = batch_fdir & include_fname
        End If
        ' With NOTFOUNDERROR=YES a missing file becomes this command's error; otherwise only a
        ' batch message is written and the command succeeds.
        If Not fileexists(include_fname, True) Then 'check for presence of file
            mess = "Error: file " & include_fname & " does not exist"
            If selmess Then
                interpret_aqtcomm_include = mess
            Else
                Call batch_message(mess, "")
            End If
            ' Clearing the name on a missing file means no include is pending afterwards,
            ' whichever way the error was reported.
            include_fname = ""
        End If
        Exit Function
err_:
        interpret_aqtcomm_include = "Processing error: " & Err.Description
    End Function

End Module
