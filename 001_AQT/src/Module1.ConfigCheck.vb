' Keeps a numbered list of database entries in the INIFILES settings complete, and formats column
' type strings. config_check reads the dbs, type, ini and adm keys for indexes 0 to 40 and notes
' which known databases already appear. It collects the indexes whose type key is empty as free
' slots, then fills those slots in a fixed order with each missing database through
' config_add_entry, which writes the four keys for one index. When DB2/4 is missing, entries move
' up one index so it can be written at index 0, and the unused free slot numbers are raised to
' match. format_col_type_new builds a type string with length and scale, and purgedir deletes
' matching files from a folder.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports Xceed.Chart.Core
Imports Xceed.Chart.GraphicsCore
Imports System.IO.Path
Imports Syncfusion.Edit
Imports System.Runtime.InteropServices
Imports System.Media.SystemSounds
Imports System.Data.Odbc
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices.ComTypes
Partial Module Module1
    ''' <summary>
    ''' Each database flag ends up True when the scan finds that database already configured, and
    ''' only databases whose flag stays False are added. Every entry added below is matched by the
    ''' scan on a later run, either by its type letter or by a substring of its dbs name.
    ''' </summary>
    Public Sub config_check()
        Dim dbline, admline, iniline As String
        ' Free slot indexes are stored from slot(1) upward and slot(0) is never written. An
        ' element left at 0 marks the end of the free slots, so a free index 0 cannot be told
        ' apart from it and is never filled.
        Dim slot(40) As Short
        Dim slotcnt As Short
        Dim adap, iq, gupta, informix, pervasive, db2400, postgres, access As Boolean
        Dim maxdb, ibase, idms, netezza, db2390, redbrick As Boolean
        Dim hpsqlmx, progress, hpsqlmp, exasol, teradata As Boolean
        Dim sybaseiq As Boolean
        Dim sqlite As Boolean
        Dim ingres As Boolean
        Dim greenplum As Boolean
        Dim x As Short
        Dim ax As Short
        Dim pos As Short
        Dim adappos As Short
        Dim stypename As String
        Dim iniparam As String
        Dim admparam As String
        Dim typeparam As String
        adap = False
        informix = False
        pervasive = False
        access = False
        postgres = False
        db2400 = False
        netezza = False
        gupta = False
        iq = False
        maxdb = False
        idms = False
        ibase = False
        db2390 = False
        redbrick = False
        hpsqlmx = False
        progress = False
        sybaseiq = False
        hpsqlmp = False
        sqlite = False
        exasol = False
        teradata = False
        ingres = False
        greenplum = False
        slotcnt = 0
        pos = 0
        ' dtype is assigned here but not declared in this sub, so the value read for index 40
        ' stays in it afterwards.
        For x = 0 To 40 Step 1
            typeparam = "type" & CStr(x)
            dtype = Get_Setting(INIFILES, typeparam, "", False, False)
            admparam = "dbs" & CStr(x)
            dbline = Get_Setting(INIFILES, admparam, "", False, False)
            ' Type letters are compared in lower case, so entries written below with upper-case
            ' letters such as I, V, P or Z are recognised on later runs.
            Select Case LCase(dtype)
                Case "v" 'Pervasive
                    pervasive = True
                Case "i" 'Informix
                    informix = True
                Case "p" 'Postgres 
                    postgres = True
                Case "a" 'Access      
                    access = True
                Case "x" 'Db2 for zOS    
                    db2390 = True
                Case "f" 'Firebird      
                    ibase = True
                Case "z" 'Maxdb   
                    maxdb = True
                Case "n" 'Netezza                 
                    netezza = True
                Case "s" 'Adaptive Server 
                    ' Only an Adaptive Server entry whose name starts with Adap is remembered; its
                    ' index is used later to rename that entry to exactly Adaptive Server.
                    If Left(dbline, 4) = "Adap" Then   'Save the slot of adaptive server
                        adap = True
                        adappos = x
                    End If
                ' An empty type key marks a free index; at most SQL_ODBC_VER of them are
                ' collected, in ascending order.
                Case ""
                    If slotcnt < SQL_ODBC_VER Then
                        slotcnt = slotcnt + 1
                        slot(slotcnt) = x
                    End If
            End Select
            ' These checks look for a substring anywhere in the dbs name and ignore case, whatever
            ' the type letter. For example, Sybase IQ sets both iq and sybaseiq, and Tandem
            ' NonStop SQL matches Nonstop.
            If InStr(1, dbline, "iq", CompareMethod.Text) <> 0 Then iq = True
            If InStr(1, dbline, "gupta", CompareMethod.Text) <> 0 Then gupta = True
            If InStr(1, dbline, "db2/4", CompareMethod.Text) <> 0 Then db2400 = True
            If InStr(1, dbline, "idms", CompareMethod.Text) <> 0 Then idms = True
            If InStr(1, dbline, "SQL/MX", CompareMethod.Text) <> 0 Then hpsqlmx = True
            If InStr(1, dbline, "RedBrick", CompareMethod.Text) <> 0 Then redbrick = True
            If InStr(1, dbline, "OpenEdge", CompareMethod.Text) <> 0 Then progress = True
            If InStr(1, dbline, "Nonstop", CompareMethod.Text) <> 0 Then hpsqlmp = True
            If InStr(1, dbline, "ExaSol", CompareMethod.Text) <> 0 Then exasol = True
            If InStr(1, dbline, "teradata", CompareMethod.Text) <> 0 Then teradata = True
            If InStr(1, dbline, "sybase iq", CompareMethod.Text) <> 0 Then sybaseiq = True
            If InStr(1, dbline, "sqlite", CompareMethod.Text) <> 0 Then sqlite = True
            If InStr(1, dbline, "ingres", CompareMethod.Text) <> 0 Then ingres = True
            If InStr(1, dbline, "greenplum", CompareMethod.Text) <> 0 Then greenplum = True
        Next
        ' slotcnt now becomes a read cursor over the collected free slots, so the order of the
        ' blocks below decides which index each database gets. Once the free slots are used up,
        ' slot(slotcnt) is 0 and the pos > 0 test skips the write, but the cursor still advances.
        slotcnt = 0
        If informix = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "INFORMIX", "informix", "informix_adm", "I")
            End If
        End If

        If pervasive = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Pervasive", "pervasive", "pervasive_adm", "V")
            End If
        End If

        If postgres = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Postgres", "postgresql", "postgresql_adm", "P")
            End If
        End If

        If access = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Access", "", "access_adm", "A")
            End If
        End If

        If db2390 = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "XDB", "db2390", "db2390_adm", "X")
            End If
        End If

        If iq = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Sybase SQL IQ", "sybaseiq", "sybaseiq_adm", "Q")
            End If
        End If

        ' A missing Firebird flag uses two free slots, one for Firebird and one for Interbase,
        ' which share type F; Maxdb and SAP below do the same with type Z.
        If ibase = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Firebird", "interbase", "", "F")
            End If

            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Interbase", "interbase", "", "F")
            End If
        End If

        If maxdb = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Maxdb", "maxdb", "", "Z")
            End If
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "SAP", "maxdb", "", "Z")
            End If
        End If

        ' Only the dbs key of the remembered index is rewritten; its type, ini and adm keys are
        ' left as they were.
        If adap = True Then
            Save_Setting(INIFILES, "dbs" & CStr(adappos), "Adaptive Server", False, False, False)
        End If

        If netezza = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Netezza", "netezza", "", "N")
            End If
        End If

        If gupta = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Gupta", "sqlbase", "sqlbase_adm", "B")
            End If
        End If
        ' An empty adm key beside a set ini key is filled with the ini value plus _adm, e.g. ini
        ' interbase gives adm interbase_adm. Entries added after this loop, such as CA-IDMS with
        ' an empty adm, are not filled on this run.
        For ax = 0 To SQL_ODBC_SQL_CONFORMANCE Step 1
            iniparam = "ini" & CStr(ax)
            iniline = Get_Setting(INIFILES, iniparam, "", False, False)
            If Len(iniline) > 0 Then
                admparam = "adm" & CStr(ax)
                admline = Get_Setting(INIFILES, admparam, "", False, False)
                If admline = "" Then
                    Save_Setting(INIFILES, "adm" & CStr(ax), iniline & "_adm", False, False, False)
                End If
            End If
        Next
        ' Existing entries are moved up one index so that DB2/4 can take index 0. The walk goes
        ' from 40 down to 1 so each source is read before it is overwritten. Only indexes whose
        ' dbs key is set are copied.
        If db2400 = False Then
            For x = 40 To 1 Step -1
                admline = Get_Setting(INIFILES, "dbs" & CStr(x - 1), "", False, False)
                If admline <> "" Then      'Move all slots down 1
                    iniline = Get_Setting(INIFILES, "ini" & CStr(x - 1), "", False, False)
                    dbline = Get_Setting(INIFILES, "adm" & CStr(x - 1), "", False, False)
                    stypename = Get_Setting(INIFILES, "type" & CStr(x - 1), "", False, False)
                    Save_Setting(INIFILES, "dbs" & CStr(x), admline, False, False, False)
                    Save_Setting(INIFILES, "ini" & CStr(x), iniline, False, False, False)
                    Save_Setting(INIFILES, "adm" & CStr(x), dbline, False, False, False)
                    Save_Setting(INIFILES, "type" & CStr(x), stypename, False, False, False)
                End If
            Next
            ' Free slots not yet consumed are raised by one to follow the shift; slots already
            ' used and end-of-list zeros are left unchanged.
            For x = slotcnt + 1 To UBound(slot) Step 1
                If slot(x) > 0 Then slot(x) = slot(x) + 1
            Next
            ' config_add_entry overwrites all four keys at index 0, which after the shift still
            ' hold a copy of the previous first entry.
            pos = 0
            config_add_entry(pos, "DB2/4", "db2400", "db2400_adm", "4")
        End If

        If idms = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "CA-IDMS", "idms", "", "C")
            End If
        End If

        If hpsqlmx = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "*SQL/MX", "hpsqlmx", "", "H")
            End If
        End If

        If redbrick = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "RedBrick", "redbrick", "", "RB")
            End If
        End If

        If progress = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "OpenEdge", "progress", "", "PR")
            End If
        End If

        If hpsqlmp = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Tandem NonStop SQL", "hpsqlmp", "", "MP")
            End If
        End If

        If exasol = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "EXASol", "exasol", "", "EX")
            End If
        End If

        If teradata = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "teradata", "teradata", "", "R")
            End If
        End If

        If sybaseiq = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "Sybase IQ", "sybaseiq", "sybaseiq_adm", "Q")
            End If
        End If

        If sqlite = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "sqlite", "sqlite", "sqlite_adm", "SL")
            End If
        End If

        If ingres = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                config_add_entry(pos, "ingres", "ingres", "ingres_adm", AQT_IN)
            End If
        End If

        If greenplum = False Then
            slotcnt = slotcnt + 1
            pos = slot(slotcnt)
            If pos > 0 Then
                ' Greenplum reuses the Postgres ini and adm names and type P, so it is detected
                ' only by the Greenplum substring in its dbs name.
                config_add_entry(pos, "Greenplum", "postgresql", "postgresql_adm", "P")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes the dbs, ini, adm and type keys for one index, writing empty strings as given. An
    ''' empty dbs name writes nothing at all.
    ''' </summary>
    Public Sub config_add_entry(ByRef slotno As Short, ByRef dbs As String, ByRef ini As String, ByRef adm As String, ByRef typ As String)
        If Len(dbs) > 0 Then
            Save_Setting(INIFILES, "dbs" & CStr(slotno), dbs, False, False, False)
            Save_Setting(INIFILES, "ini" & CStr(slotno), ini, False, False, False)
            Save_Setting(INIFILES, "adm" & CStr(slotno), adm, False, False, False)
            Save_Setting(INIFILES, "type" & CStr(slotno), typ, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Returns coltype unchanged unless a length or scale has to be written into it. Otherwise the
    ''' values are inserted after the first opening parenthesis of the matched ODBC type name, or of
    ''' coltype when no type matches.
    ''' </summary>
    Public Function format_col_type_new(ByRef db As AQTDatabase,
                                       ByVal coltype As String,
                                       ByRef collen As Integer,
                                       ByRef colscale As Short) As String
        Dim db_odbc_group As AQTDBGroup
        Dim coln As Short
        Dim odbc_type As ODBC_ColType
        Dim infxdate As Boolean
        Dim has_length As Boolean
        Dim has_scale As Boolean
        Dim two_length_fields As Boolean
        Dim odbc_coltype As String
        Dim lenptr As Short
        Dim rightptr As Short
        db_odbc_group = db.db_group
        coln = 0
        format_col_type_new = coltype
        ' infxdate marks a time type on a database whose aqt_type is O; for it, a scale alone is
        ' enough to format the type.
        infxdate = (db.aqt_type = "O" And Left(coltype, 4) = AQT_TIME)
        'Do not touch the original coltype variable any more and use this
        'name instead for ODBC_ColType loop up instead. Also check for 
        'keywords "character" same as "char".
        Dim new_coltype As String
        ' The lower-cased copy is used only for the lookup; the returned text comes from the ODBC
        ' type name or the original coltype.
        new_coltype = Replace(LCase(coltype), "char(", "character(")
        new_coltype = Replace(new_coltype, "char ", "character ")
        ' Without a length there is nothing to insert, unless this is the Informix time case with
        ' a nonzero scale.
        If collen = 0 And (infxdate = False Or colscale = 0) Then Exit Function
        odbc_type = get_column_typeno(db_odbc_group, new_coltype)
        If Not odbc_type Is Nothing Then
            'Use the features for the derived database. Only if they do
            'not match the features of the ODBC type use the ODBC.
            has_length = odbc_type.has_length
            has_scale = odbc_type.has_scale
            two_length_fields = odbc_type.two_length_fields
            odbc_coltype = odbc_type.Name
            ' InStr returns 0 when there is no parenthesis, so lenptr is 1 exactly when the name
            ' has none. Otherwise lenptr and rightptr point just past the first and last opening
            ' parenthesis, which differ only when the name holds two.
            lenptr = InStr(odbc_coltype, "(") + 1
            rightptr = InStrRev(odbc_coltype, "(") + 1
        Else
            'Use the information of the old setup
            has_length = (collen > 0)
            has_scale = (colscale > 0)
            two_length_fields = False
            odbc_coltype = coltype
            ' lenptr 1 makes the () suffix below apply, and rightptr stays 0, so the two-field
            ' branch cannot be taken.
            lenptr = 1
        End If
        If has_length = False And (infxdate = False Or has_scale = False) Then Exit Function
        ' decimal becomes decimal() with lenptr 9, so Left(...,8) is decimal( and Mid(...,9) is ).
        If lenptr = 1 Then
            'no length specification found
            odbc_coltype = odbc_coltype & "()"
            lenptr = Len(odbc_coltype)
        End If
        ' Only the scale is inserted, e.g. a name ending in () with colscale 5 ends in (5).
        If has_scale And has_length = False And infxdate = True Then
            'Informix time
            format_col_type_new = Left(odbc_coltype, lenptr - 1) & colscale & Mid(odbc_coltype, lenptr)
        ElseIf two_length_fields And rightptr > lenptr Then
            ' collen goes after the first parenthesis, the text between the two is kept, and
            ' colscale goes after the second. For a name shaped a() b() with collen 2 and colscale
            ' 6, lenptr is 3, rightptr is 7 and the result is a(2) b(6).
            format_col_type_new = Left(odbc_coltype, lenptr - 1) & collen &
                                  Mid(odbc_coltype, lenptr, rightptr - lenptr) &
                                  colscale & Mid(odbc_coltype, rightptr)
        ElseIf colscale = 0 Then
            Dim lenstr As String
            ' A length of -1 on an aqt_type M database is written as max, e.g. varchar() becomes
            ' varchar(max).
            If db.aqt_type = "M" And collen = -1 Then
                lenstr = "max"
            Else
                lenstr = CStr(collen)
            End If
            format_col_type_new = Left(odbc_coltype, lenptr - 1) & lenstr & Mid(odbc_coltype, lenptr)
        Else
            ' With has_scale, length and scale are joined by a comma, plus a space when
            ' dec_delimiter_is_comma is set. For example, decimal() with 10 and 2 gives
            ' decimal(10,2) or decimal(10, 2); without has_scale only the length is written.
            format_col_type_new = Left(odbc_coltype, lenptr - 1) & collen &
                                  IIf(has_scale, "," & IIf(dec_delimiter_is_comma, " ", "") & colscale, "") &
                                  Mid(odbc_coltype, lenptr)
        End If
    End Function
    ''' <summary>
    ''' Deletes files in dname whose names start with aqt, or, when fseq is nonzero, with aqt
    ''' followed by fseq in at least two digits (5 gives aqt05). On Error Resume Next skips any
    ''' failing statement, so a file that cannot be deleted does not stop the loop.
    ''' </summary>
    Public Sub purgedir(ByRef dname As String, ByRef fseq As Short)
        Dim fn As String
        On Error Resume Next
        If dbug Then mod_trace("purgedir", dname, fseq, "", "", "", "", "", "")
        If fseq = 0 Then fn = Dir(dname & "\aqt*.*", vbNormal) Else fn = Dir(dname & "\aqt" & fseq.ToString("00") & "*.*", vbNormal)
        Do While fn <> ""
            DeleteFile(dname & "\" & fn)
            ' Dir without arguments returns the next match of the pattern given above, and an
            ' empty string when none are left.
            fn = Dir()
        Loop
    End Sub
End Module
