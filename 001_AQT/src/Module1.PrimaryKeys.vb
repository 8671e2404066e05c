' Gathers module-level helpers for trial bookkeeping, catalogue loading, page launching, min/max
' and message display. get_trial_days reconciles two stored trial keys and sets reg_start_date and
' regtdays. getODBCprimaryindex and getODBCprimarykey fill the shared indname, indnum and
' indunique arrays for table slot j from the driver's key or index list, and both can skip the
' query when their cache names already match. getODBC_Coltypes rebuilds the ODBC_ColTypes list
' held on a database's group from the driver's type list. go_home opens a web page or mail link
' picked by a one-letter code, and msg_box configures the shared dbamsgbox form and shows it
' modally.
Imports Microsoft.VisualBasic.Compatibility
Imports aqtdbinterface

Partial Module Module1

    ''' <summary>
    ''' Reads a trial key from the registry value Key4 and from crq7172.tmp in wintempdir, and
    ''' blanks any copy that check_trial_key rejects. It then picks Key4 if only it survives, the
    ''' file copy if only it survives, and the smaller of the two by min if both survive but differ.
    ''' Every failure path, whether a bad key or a runtime error trapped by On Error, ends at err_h.
    ''' </summary>
    Public Sub get_trial_days()
        ' V9.0.9.17 - Added to get_trial_days added encrypted key saving to Register20 key4 and check it out 
        ' V8.8.9.10 - now changes trial to 80 days after 60+ days have passed
        ' V8.7.4.15 - Added temp file in wintempdir
        On Error GoTo err_h
        Dim temp2 As String
        Dim key1 As String = ""
        Dim key4 As String 'V9.0.9.17
        Dim i As Short
        Dim days6 As String
        Dim rfiles As Object
        Dim crq7172fil As String
        Dim errors As Boolean
        Dim tempfname As String
        crq7172fil = wintempdir & "crq7172.tmp"
        key4 = Get_Registration_Key("Key4") 'V9.0.9.17

        temp2 = read_file(crq7172fil)
        errors = False
        i = 0
        ' A rejected copy only sets errors and does not abort yet, because the other copy may
        ' still be valid.
        If Not check_trial_key(key4, i) Then
            errors = True
            key4 = ""
        End If
        i = 0
        If Not check_trial_key(temp2, i) Then
            errors = True
            temp2 = ""
        End If
        If key4 <> "" Then
            key1 = key4
        End If
        If temp2 <> "" And key1 = "" Then
            key1 = temp2
        End If
        ' min compares the two keys as strings, so between two valid keys beginning "B" and "A" it
        ' keeps the "A" key; the disagreement is traced only in debug mode.
        If key4 <> "" And temp2 <> "" And key4 <> temp2 Then
            key1 = min(key4, temp2)
            If dbug Then
                tempfname = "tdays"
                mod_trace(tempfname, key4, temp2, key1)
            End If
        End If
        ' The routine takes the fallback only when no copy survived and at least one was rejected.
        If key1 = "" And errors Then 'V9.0.9.17 -  && changed to &
            GoTo err_h
        End If
        ' Runs when at least one store lacked a valid key, and hands set_trial_days the chosen
        ' key1 with i = 0.
        If key4 = "" Or temp2 = "" Then 'V9.0.9.17
            i = 0
            set_trial_days(i, key1)
        End If
        '11142000d
        days6 = Mid(key1, 12, 2) & Mid(key1, 18, 2) & Mid(key1, 6, 2)
        ' The check string is characters 12–13, 18–19 and 6–7 of key1 joined in that order. The
        ' key is accepted only if gen_key_date rebuilds exactly key1 from those six characters.
        If key1 <> gen_key_date(days6, 0) Then GoTo err_h

        reg_start_date = days6

        ' days6 is compared and clamped numerically, so any lower value is raised to 38899 before
        ' the count. reg_start_date has already kept the unclamped value.
        If days6 < 38899 Then
            days6 = 38899
        End If
        ' The count is inclusive: if the formatted date gives 40010 and days6 is 40000, regtdays
        ' is 11. Equal values give 1, and negative results are forced up to 1.
        regtdays = Val(VB6.Format(Today, "000000")) - Val(days6) + 1
        If regtdays < 1 Then
            regtdays = 1
        End If

        Exit Sub
' The fallback calls set_trial_days with 80 and no key.
err_h:
        i = 80
        set_trial_days(i)
    End Sub
    ''' <summary>
    ''' Loads the key columns of one table into slot j: indname(j,1..n) in driver order, indnum(j)
    ''' as the count and indunique(j) as True. db.UseSQLPrimaryKey picks GetPrimaryKey or
    ''' GetPrimaryIndex, and the later loop must follow the same choice because the two collections
    ''' hold different element types. An empty Tname means creator holds the table name.
    ''' </summary>
    Public Sub getODBCprimaryindex(ByRef db As AQTDatabase, ByRef j As Short, ByRef creator As String, ByRef Tname As String, ByRef dbname As String, Optional ByRef checkcache As Boolean = False)
        On Error GoTo err_handler
        Dim i As Short
        Dim err_msg As String
        Dim temp_tabname As String
        Dim locErrmsg As String

        locErrmsg = ""
        err_msg = ""
        Dim func As String = "getODBCprimaryindex"

        Dim pk As aqtdb_PrimaryKey
        Dim pi As aqtdb_PrimaryIndex
        Dim pkindexcols As Collection

        If dbug Then
            mod_trace(func, get_dbname(db), j, creator, Tname, dbname)
        End If

        If Len(Tname) = 0 Then
            Tname = creator
            creator = ""
        End If
        temp_tabname = get_tabname(db, creator, Tname, True, dbname)

        ' With checkcache, the method returns at once when index_tabname(j) and index_dbname(j)
        ' already name this table and database, so the driver is not called.
        If checkcache Then
            If index_tabname(j) = temp_tabname And index_dbname(j) = db.Name Then 'V8.9.6.7
                If dbug Then
                    mod_trace(func, "PK in cache")
                End If
                Exit Sub
            End If
        End If
        ' The cache names are written before the lookup. After a failed lookup the slot therefore
        ' still names this table, with indnum(j) = 0.
        indnum(j) = 0
        index_tabname(j) = temp_tabname
        index_dbname(j) = db.Name
        ' get_tabname returns an empty name when no table was chosen, and the slot is then left
        ' with zero columns.
        If Len(index_tabname(j)) = 0 Then ' If user cancelled selection then zap everything.
            indnum(j) = 0
            Exit Sub
        End If

        If db.UseSQLPrimaryKey = True Then
            pkindexcols = db.dbobj.GetPrimaryKey(dbname, creator, Tname, err_msg)
        Else
            pkindexcols = db.dbobj.GetPrimaryIndex(dbname, creator, Tname, err_msg)
        End If

        ' A driver-reported error is shown and skips the loops, so indnum(j) stays 0.
        If err_msg <> "" Then
            err_msg_simple(func, err_msg)
            GoTo exitfunc
        End If

        ' i ends as the column count: a two-column key fills indname(j,1) and indname(j,2) and
        ' sets indnum(j) = 2. Entries above i from an earlier table are not cleared.
        i = 0
        If db.UseSQLPrimaryKey = True Then
            For Each pk In pkindexcols
                i += 1
                indname(j, i) = pk.IndColName
            Next

        Else
            For Each pi In pkindexcols
                i += 1
                indname(j, i) = pi.IndColName

            Next
        End If


        indnum(j) = i
        indunique(j) = True 'all primary keys must be unique
' The trace shows only the first three column names, whatever the count.
exitfunc:
        If dbug Then
            mod_trace(func, index_tabname(j), "Num=" & i, "Cols=" & indname(j, 1) & " " _
                      & indname(j, 2) & " " & indname(j, 3))
        End If
        Exit Sub

err_handler:
        err_msg_simple(func, Err.Description)
        GoTo exitfunc

    End Sub
    ''' <summary>
    ''' Works like getODBCprimaryindex but always asks for the SQL primary key. Its cache is the
    ''' single pk_tabname/pk_dbname pair rather than one per slot, so checkcache skips only when the
    ''' previous call here named the same table and database, whatever j was. Each stored column
    ''' gets "-" and indkeyname(j) appended, and pkname(j) ends as the PKName of the last element.
    ''' </summary>
    Public Sub getODBCprimarykey(ByRef db As AQTDatabase, ByRef j As Short, ByRef creator As String, ByRef Tname As String, ByRef dbname As String, Optional ByRef checkcache As Boolean = False)
        On Error GoTo err_handler
        Dim i As Short
        Dim temp_tabname As String
        Dim locErrmsg As String
        Dim pk As aqtdb_PrimaryKey
        Dim pkindexcols As Collection

        locErrmsg = ""
        Dim func As String = "getODBCprimarykey"

        If dbug Then
            mod_trace(func, get_dbname(db), j, creator, Tname, dbname)
        End If

        i = 0
        If Len(Tname) = 0 Then
            Tname = creator
            creator = ""
        End If
        temp_tabname = get_tabname(db, creator, Tname, True, dbname)

        If checkcache Then
            If pk_tabname = temp_tabname And pk_dbname = db.Name Then 'V8.9.6.7
                Exit Sub
            End If
        End If
        indnum(j) = 0
        pk_tabname = temp_tabname
        pk_dbname = db.Name
        If Len(pk_tabname) = 0 Then ' If user cancelled selection then zap everything.
            indnum(j) = 0
            Exit Sub
        End If

        pkindexcols = db.dbobj.GetPrimaryKey(dbname, creator, Tname, errmsg)

        For Each pk In pkindexcols
            i += 1
            indname(j, i) = pk.IndColName
            pkname(j) = pk.PKName

            ' For example, column ID with indkeyname(j) = "PK1" is stored as "ID-PK1".
            indname(j, i) = indname(j, i) & "-" & indkeyname(j)
        Next

        indnum(j) = i
        indunique(j) = True 'all primary keys must be unique

exitfunc:
        If dbug Then
            mod_trace(func, pk_tabname, "Num=" & i, "Cols=" & indname(j, 1) & " " _
                      & indname(j, 2) & " " & indname(j, 3))
        End If
        Exit Sub
err_handler:
        err_msg_simple(func, Err.Description)
        GoTo exitfunc

    End Sub
    ''' <summary>
    ''' Replaces the ODBC_ColTypes list on db.db_group with one ODBC_ColType per entry from
    ''' GetTypes, so the result is held on the group rather than on the database itself. Name keeps
    ''' the cleaned upper-case type name. disp_name is also passed through removeinbrak, except when
    ''' aqt_type is "W".
    ''' </summary>
    Public Sub getODBC_Coltypes(ByRef db As AQTDatabase)
        On Error GoTo geterrh
        Dim tname As String
        Dim j As Short
        Dim department As AQTDBGroup
        Dim sqlname As String
        Dim coltype As String

        Dim ColList As ODBC_ColType
        Dim dbtype As String
        Dim tempTypeName As String
        Dim func As String = "getODBCcoltypes"
        Dim dbconnection As AQTDBConnection

        Dim ODBCCT As ODBC_ColType
        Dim rs As Collection
        Dim coli As aqtdbinterface.aqtdb_Type


        department = db.db_group

        sqlname = Space(255)

        If dbug Then
            mod_trace(func, get_dbname(db))
        End If

        ' The list is cleared before loading, so a runtime error while loading leaves it empty or
        ' partly filled.
        department.ODBC_ColTypes.Clear()
        rs = db.dbobj.GetTypes(errmsg)
        For Each coli In rs
            ColList = New ODBC_ColType
            ColList.from_cfg = False

            sqlname = coli.TypeName

            coltype = UCase(sqlname)

            coltype = clean_text3(coltype, 200, False)
            coltype = Replace(coltype, "%D", "") '2/28/2001 d

            ColList.Name = coltype 'Need long name of types to store in types table.
            ColList.two_length_fields = False

            If db.aqt_type <> "W" Then
                coltype = removeinbrak(coltype)
            End If
            ColList.disp_name = clean_text3(coltype, 200, False)

            ColList.dtype = coli.DataType

            ColList.literal_prefix = coli.LiteralPrefix

            ' TypeParms is searched without regard to case. "precision,scale" sets both flags,
            ' "max length" sets only has_length, and an empty string leaves both False.
            tempTypeName = coli.TypeParms
            If tempTypeName = "" Then
                ColList.has_scale = False
                ColList.has_length = False
            Else
                ColList.has_scale = (InStr(1, tempTypeName, "scale", CompareMethod.Text) > 0)
                ColList.has_length = (InStr(1, tempTypeName, "length", CompareMethod.Text) > 0) Or (InStr(1, tempTypeName, "precision", CompareMethod.Text) > 0)
            End If
            department.ODBC_ColTypes.Add(ColList, Nothing, Nothing, Nothing)


        Next
        ' Temp is shared at module level and is rebuilt here only for the debug trace.
        Temp = ""
        If dbug Then
            For Each ODBCCT In department.ODBC_ColTypes
                Temp &= ODBCCT.ToString() & ";" & vbCrLf
            Next
            mod_trace("GetColTypes", "Num=" & department.ODBC_ColTypes.Count, "Types=" & Temp)
        End If

        Exit Sub


geterrh:
        err_msg_simple(func, Err.Description)

    End Sub

    ''' <summary>
    ''' Opens a target chosen by itype through Process.Start. H, F, D, W, A and P map to fixed
    ''' pages, and R and U build query strings carrying id3, the version and registration values.
    ''' Any other code opens a mail link.
    ''' </summary>
    Sub go_home(ByRef itype As String)
        Dim app_version As String
        ' Major, Minor and Build are joined with no separator, so version 1.2.3 gives "123".
        app_version = My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build

        Dim id3 As String
        Dim wnd As Integer
        Dim url As String
        Dim side As Short
        Dim ret As Short
        If dbug Then
            mod_trace("go_home")
        End If
        If itype = "H" Then
            url = "www.vendor-site.example"
        ElseIf itype = "F" Then
            url = "http://www.vendor-site.example/forum.html"
        ElseIf itype = "R" Or itype = "U" Then
            ' id3 is created once, from today's date plus the seconds since midnight, and saved so
            ' that later R and U requests reuse it.
            id3 = Get_Setting(REGISTER, "id3", "")
            If id3 = "" Then
                id3 = Format(Today, "yyyyMMdd-") & CStr(CInt(DateAndTime.Timer))
                Save_Registration_Key("id3", id3)
            End If
            ' Declining the R prompt ends the whole application through End rather than only
            ' skipping the browser.
            If itype = "R" Then
                If MsgBox("AQT will now contact the Zalvitra website to show you the details of license purchasing procedure", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) = MsgBoxResult.Ok Then
                    url = "http://www.vendor-updates.example/cgi-bin/trialover.pl?&" & id3 & "&" _
                       & regtdays & "&" & reg_start_date & "&" & app_version
                Else
                    End
                End If
            Else
                ' U returns without opening anything when EnableCheckForUpdates is off.
                If Not opt.EnableCheckForUpdates.value Then
                    Exit Sub
                End If
                url = "http://www.vendor-updates.example/cgi-bin/checkupd.pl?&" & app_version & "&" & id3 _
                   & "&" & encrypt_name(regname) & "&" & reghash & "&" & reg_start_date
            End If

        ElseIf itype = "D" Then
            url = "http://www.vendor-site.example/download.html"
        ElseIf itype = "W" Then
            url = "http://www.vendor-site.example/whatsnew.html"
        ElseIf itype = "A" Then
            url = "http://www.vendor-activation.example/activation/activate.aspx"
        ElseIf itype = "P" Then
            url = "http://www.vendor-site.example/purchase.html"
        Else
            url = "mailto:comment@vendor-site.example"
        End If
        ' A launch failure is caught here, so the exception never reaches the caller.
        Try
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            If side <= 32 Then
                MsgBox("Couldn't start browser")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The minL, minS, minI, maxl, maxS and maxI helpers compare and return values after a round
    ''' trip through CStr and Val, so the result is the numeric value of each argument's text form.
    ''' </summary>
    Public Function minL(ByRef a As Integer, ByRef B As Integer) As Integer
        If Val(CStr(a)) < Val(CStr(B)) Then
            minL = Val(CStr(a))
        Else
            minL = Val(CStr(B))
        End If
    End Function
    Public Function minS(ByRef a As Single, ByRef B As Single) As Integer
        If Val(CStr(a)) < Val(CStr(B)) Then
            minS = Val(CStr(a))
        Else
            minS = Val(CStr(B))
        End If
    End Function
    ''' <summary>
    ''' Compares as strings, which is how get_trial_days chooses between two keys. If the comparison
    ''' throws, a is returned.
    ''' </summary>
    Public Function min(ByRef a As String, ByRef b As String) As String
        Try
            If a < b Then
                Return a
            Else
                Return b
            End If
        Catch ex As Exception
            Return a
        End Try
    End Function
    Public Function minI(ByRef a As Short, ByRef B As Short) As Short
        If Val(CStr(a)) < Val(CStr(B)) Then
            minI = Val(CStr(a))
        Else
            minI = Val(CStr(B))
        End If
    End Function
    Public Function maxl(ByRef a As Integer, ByRef B As Integer) As Integer
        If Val(CStr(a)) > Val(CStr(B)) Then
            maxl = Val(CStr(a))
        Else
            maxl = Val(CStr(B))
        End If
    End Function
    Public Function maxS(ByRef a As Single, ByRef B As Single) As Integer
        If Val(CStr(a)) > Val(CStr(B)) Then
            maxS = Val(CStr(a))
        Else
            maxS = Val(CStr(B))
        End If
    End Function
    Public Function maxI(ByRef a As Short, ByRef B As Short) As Short
        If Val(CStr(a)) > Val(CStr(B)) Then
            maxI = Val(CStr(a))
        Else
            maxI = Val(CStr(B))
        End If
    End Function
    ''' <summary>
    ''' Fills the dbamsgbox form from the arguments and shows it modally over frm. Text, visibility
    ''' of save and copy-SQL, file name, db, copy lock, XML and hex flags are assigned on every
    ''' call. Title, width, hidden toolbar items and the simple-style layout change only when
    ''' requested and are never restored here.
    ''' </summary>
    Public Sub msg_box(ByRef mess As String, ByRef frm As System.Windows.Forms.Form, Optional ByRef title As String = "",
                       Optional ByRef dowrap As Boolean = True, Optional ByRef savefileflag As Boolean = False, Optional ByRef simplestyle As Boolean = False, Optional ByRef showmsglen As Boolean = False, Optional ByRef xg As Xceed.Grid.GridControl = Nothing, Optional ByRef showsendsql As Boolean = False, Optional ByRef db As AQTDatabase = Nothing, Optional ByRef show_mono As Boolean = False, Optional ByRef min_width As Short = 0,
                       Optional ByRef cannot_copy_text As Boolean = False, Optional ByVal show_xml As Boolean = False, Optional ByVal filename As String = "", Optional ByVal viewhex As Boolean = False)

        ' A bare LF becomes CRLF, and a doubled CR is then collapsed: "a" CR LF "b" first becomes
        ' "a" CR CR LF "b" and then "a" CR LF "b" again.
        mess = Replace(mess, vbLf, vbCrLf)
        mess = Replace(mess, vbCr & vbCr, vbCr)
        ' The optional default is "", so this applies only when Nothing is passed explicitly.
        If IsNothing(title) Then
            title = "Advanced Query Tool"
        End If
        If IsNothing(xg) Then
            xgPG = Nothing
        Else
            xgPG = xg
        End If

        'If Access db and structure listed (as stmt with multiple lines) then wrap 1st time user uses it.
        'If old dba msg later wrap is set to false and won't wrap again.  
        dbamsgwrap = dowrap
        ' NUL characters are shown as "^" in the text box unless viewhex is set. displaytext keeps
        ' the unaltered message.
        If InStr(mess, Chr(0)) > 0 And viewhex = False Then
            dbamsgbox.txtmsg.Text = Replace(mess, Chr(0), "^")
        Else
            dbamsgbox.txtmsg.Text = mess
        End If
        dbamsgbox.displaytext = mess
        dbamsgbox.mensave.Visible = savefileflag
        dbamsgbox.mencopysql.Visible = showsendsql
        dbamsgbox.fname = filename
        dbamsgbox.db = db
        dbamsgbox.cannot_copy = cannot_copy_text
        If cannot_copy_text = True Then
            dbamsgbox.txtmsg.ReadOnly = True
            dbamsgbox.mencopyt.Visible = False
            dbamsgbox.mensave.Visible = False
            Dim i As Short

            ' Hides up to the first five toolstrip items and stops early if fewer exist.
            For i = 0 To 4
                If i >= dbamsgbox.ts.Items.Count Then Exit For
                dbamsgbox.ts.Items(i).Visible = False
            Next i

        End If
        If Len(title) > 0 Then
            dbamsgbox.Text = title
        End If

        ' min_width is in twips and is compared with the form width converted to twips. The form
        ' is only ever widened, never narrowed.
        If min_width > 0 And min_width > VB6.PixelsToTwipsX(CDbl(dbamsgbox.Width)) Then
            dbamsgbox.Width = VB6.TwipsToPixelsX(CDbl(min_width))
        End If
        If simplestyle Then
            dbamsgbox.txtmsg.Visible = False
            dbamsgbox.lblmsg.Visible = True
            dbamsgbox.lblmsg.Text = mess
            ' Items 9 and 10 are hidden only when the strip holds more than ten items, which
            ' ensures index 10 exists.
            If dbamsgbox.ts.Items.Count > 10 Then
                If dbamsgbox.ts.Items(9) IsNot Nothing Then
                    dbamsgbox.ts.Items(9).Visible = False
                End If
                If dbamsgbox.ts.Items(10) IsNot Nothing Then
                    dbamsgbox.ts.Items(10).Visible = False
                End If
            End If
            dbamsgbox.menwrapt.Visible = False
            dbamsgbox.mencr.Visible = False
        End If
        msgboxshowlen = showmsglen
        If show_mono Then
            dbamsgbox.set_mono()
            dbamsgbox.fontSet = True
        End If

        dbamsgbox.ShowXML = show_xml
        dbamsgbox.view_hex = viewhex
        ' Any error raised while the dialog is shown is ignored.
        On Error Resume Next
        dbamsgbox.ShowDialog(frm)

    End Sub

End Module
