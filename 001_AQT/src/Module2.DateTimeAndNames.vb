' Shared helpers for the program. They keep the recent-connections collection, split and unquote
' qualified table and column names using each AQTDatabase's delimiters and type code, and convert
' date, time and timestamp text between layouts. They also handle a few form chores: edge lines,
' filter text boxes and script header options. For timestamps, format_timestamp_change slices the
' text and passes the date and time parts to format_date_change and format_time_change. Those two
' fill ByRef structures and flag failure through their e argument before the caller reassembles
' the result.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports Syncfusion.XlsIO
Imports System.Reflection
Imports System.ComponentModel
Imports System.Windows.Forms.TreeView
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module Module2

    ''' <summary>
    ''' Moves a connection to the front of recentdbs. A matching old entry donates its description
    ''' and connect-on-start flag before it is removed. VB's And binds tighter than Or, so a match
    ''' is either all four identity fields equal with no connect string given, or identical
    ''' non-empty connect strings.
    ''' </summary>
    Sub database_history(ByRef connect_info As Module1.DB_list_type)
        On Error GoTo database_history_Error

        Dim i As Short
        Dim d As Module1.DB_list_type
        Dim foundat As Short
        Dim desc As String
        Dim conn_on_start As Boolean
        Dim deletecount As Short

        ' A connection with no data source name is never recorded.
        If Len(connect_info.dbs) = 0 Then Exit Sub

        foundat = opt_num_recent_databases
        desc = ""
        conn_on_start = False

        For i = 1 To recentdbs.Count
            d = recentdbs.Item(i)

            If d.dbs <> "" Then
                If d.dbs = connect_info.dbs And d.uid = connect_info.uid And d.database = connect_info.database And d.oracle_priv = connect_info.oracle_priv And connect_info.connect_string = "" Or (d.connect_string = connect_info.connect_string And connect_info.connect_string <> "") Then
                    foundat = i
                    desc = d.Desc
                    conn_on_start = d.connect_on_start
                    ' The old entry is removed by key so the re-added one is not duplicated. The
                    ' loop exits at once because the collection has just shrunk.
                    recentdbs.Remove(d.key)
                    Exit For
                End If
            End If
        Next i

        connect_info.Desc = desc
        connect_info.connect_on_start = conn_on_start
        ' A fresh key is needed because Collection.Add rejects a key that is already present.
        connect_info.key = GetUniqueId()

        ' Before:=1 inserts at the head of the one-based collection, so the most recent entry is
        ' always item 1.
        recentdbs.Add(connect_info, connect_info.key, 1)

        ' Excess entries are trimmed from the tail. For example, with a limit of 10 and a count of
        ' 12, items 12 and then 11 are removed.
        deletecount = recentdbs.Count

        ' Remove last item(s)
        For i = deletecount To opt_num_recent_databases + 1 Step -1
            recentdbs.Remove(i)
        Next i

        Exit Sub

database_history_Error:
        ' Any runtime error is only reported, so recentdbs may be left partly updated.
        err_msg_simple("database_history", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Strips one enclosing pair of delimiters. Each end may independently be the DBMS delimiter or
    ''' a double quote. For example, "Order Date" becomes Order Date. Text shorter than two
    ''' characters comes back as is.
    ''' </summary>
    Function unformat_col_name(ByRef db As AQTDatabase, ByRef t As String) As String
        Dim left_delim As String
        Dim right_delim As String

        If Len(t) < 2 Then unformat_col_name = t : Exit Function

        ' With no database, double quotes serve as both delimiters.
        If db Is Nothing Then
            left_delim = Chr(34)
            right_delim = Chr(34)
        Else
            left_delim = db.dbms_char_left
            right_delim = db.dbms_char_right
        End If

        If (VB.Left(t, 1) = left_delim Or VB.Left(t, 1) = Chr(34)) And (VB.Right(t, 1) = right_delim Or VB.Right(t, 1) = Chr(34)) Then
            unformat_col_name = Mid(t, 2, Len(t) - 2)
        Else
            unformat_col_name = t
        End If
    End Function

    Function format_file_date(ByRef D As Date) As String
        ' Dates are compared by the yyMMdd text, so only same-day values get the Today suffix;
        ' others show time plus day, month and year.
        If D.ToString("yyMMdd") = Now.ToString("yyMMdd") Then
            Return (D.ToString("HH:mm") & " (Today)")
        Else
            Return (D.ToString("HH:mm (dd MMM yy)"))
        End If
    End Function

    ' Split tablename into schema.tabname
    Sub split_tabname(ByRef db As AQTDatabase, ByRef tabname As String, ByRef c As String, ByRef t As String, Optional ByRef retaincase As Boolean = False, Optional ByRef D As String = "", Optional ByRef servername As String = "")
        Dim i As Integer

        ' With no database, every output argument is left as the caller passed it.
        If db Is Nothing Then Exit Sub

        ' DBMSs without owners yield an empty owner. A prefix before the first dot becomes D,
        ' except for type T.
        If db.dbms_owner = "" Then
            c = ""
            t = tabname

            i = InStr(tabname, ".")
            If i > 0 And db.aqt_type <> "T" Then
                D = VB.Left(tabname, i - 1)
                t = Mid(tabname, i + 1)
            End If

            If (VB.Left(t, 1) = Chr(34) And VB.Right(t, 1) = Chr(34)) Or (VB.Left(t, 1) = db.dbms_char_left And VB.Right(t, 1) = db.dbms_char_right) Then
                t = Mid(t, 2, Len(t) - 2)
            End If
            Exit Sub
        End If

        i = 0

        ' A delimited first part may itself contain the separator, so the search starts after its
        ' closing delimiter. For example, [my.db].tab splits after the closing bracket.
        If VB.Left(tabname, 1) = db.dbms_char_left Then
            i = InStr(2, tabname, db.dbms_char_right)
        End If

        ' AS/400 system naming uses a slash as the qualifier separator instead of a dot.
        If db.aqt_type = "4" And opt.as400_sys_naming_convention(db) Then
            i = InStr(i + 1, tabname, "/")
        Else
            i = InStr(i + 1, tabname, ".")
        End If

        ' First part may be db name or owner
        If i = 0 Then
            c = ""
            t = tabname
        Else
            c = VB.Left(tabname, i - 1)
            t = Mid(tabname, i + 1)
        End If

        If db.aqt_type = "I" Then

            ' For type I, a leading odbc-name prefix ending in a colon is moved from c into D.
            i = InStr(c, ":") ' Remove odbc name
            If i > 0 Then
                D = VB.Left(c, i - 1)
                c = Mid(c, i + 1)
            End If

        Else
            ' Each time instr_name reports a position in the table part, the parts shift left. So
            ' three parts give D.c.t, and four give servername.D.c.t.
            i = instr_name(db, t)
            If i > 0 Then
                D = c
                c = VB.Left(t, i - 1)
                t = Mid(t, i + 1)
                i = instr_name(db, t)
                If i > 0 Then
                    servername = D
                    D = c
                    c = VB.Left(t, i - 1)
                    t = Mid(t, i + 1)
                End If
            End If
        End If

        If retaincase Or db Is Nothing Then Exit Sub

        ' An empty owner defaults to dbo when db.sqltype is set.
        If c = "" Then If (db.sqltype) Then c = "dbo"

        If db.aqt_type = "O" Or db.db2type Then
            ' Quoted names lose all double quotes and keep their case, so "MyTab" becomes MyTab.
            ' Unquoted mytab becomes MYTAB.
            If VB.Left(c, 1) = Chr(34) Then
                c = Trim(Replace(c, Chr(34), ""))
            Else
                c = UCase(c)
            End If

            If VB.Left(t, 1) = Chr(34) Then
                t = Trim(Replace(t, Chr(34), ""))
            Else
                t = UCase(t)
            End If
        ElseIf db.aqt_type = "I" Then
            t = LCase(t)
            c = LCase(c)
            c = Trim(Replace(c, Chr(34), ""))
        End If

        c = remove_delim(db, c, False)
        t = remove_delim(db, t, False)

    End Sub

    ''' <summary>
    ''' Handles two formats locally and passes every other format to sysadmin.adm_format_value_obj.
    ''' The fmt match ignores case.
    ''' </summary>
    Function do_func(ByRef db As AQTDatabase, ByRef dataval As String, ByRef fmt As String) As String
        Dim i As Short
        Dim outval As String
        Dim j As Short
        Dim xx As String
        Dim ii As Short
        Dim d(20) As String
        Dim tc As Short
        Dim t As String
        Dim materialmask As Short
        Dim delim As String

        ' handle format function
        xx = LCase(fmt)
        outval = dataval
        If VB.Left(xx, 6) = "ifbit(" Then
            ' Cutting from the original fmt at the opening bracket keeps the argument text's case,
            ' unlike the lowercased copy.
            xx = Mid(fmt, 6)
            xx = removebrak(xx)
            'Char delims
            delim = ","
            i = 3
            Dim toupper, toremove_cr_lf, hexval_translate, singlequote, firstlast_removespaces, skip_onblank As Boolean
            Dim quotechar As String = "" ' or char(34) or char(39)
            toupper = True
            toremove_cr_lf = False
            skip_onblank = False
            hexval_translate = False
            singlequote = False
            firstlast_removespaces = False
            ' Arguments are mask, value when set and value when not set, read into d(1) to d(3).
            j = splitup_line_simple(xx, delim, i, d, toupper, toremove_cr_lf, hexval_translate, singlequote, quotechar, firstlast_removespaces, skip_onblank, False)
            materialmask = Val(d(1))
            ' CDbl raises on non-numeric data, and there is no handler here, so the error reaches
            ' the caller.
            tc = Int(CDbl(dataval))
            ii = tc And materialmask
            ' All mask bits must be set. With ifbit(6,Y,N), data 7 gives 7 And 6 = 6, so Y; data 4
            ' gives 4, so N.
            If ii = materialmask Then
                outval = d(2)
            Else
                outval = d(3)
            End If

            Return outval

        End If
        If VB.Left(xx, 5) = "fmt80" Then
            outval = ""


            ' Breaks the value into 80-character lines joined by CRLF. For example, 200 characters
            ' become lines of 80, 80 and 40.
            For i = 1 To Len(dataval) Step 80
                t = Mid(dataval, i, 80)
                outval = concat(outval, t, vbCrLf)
            Next


            Return outval

        End If

        ' normal function
        do_func = sysadmin.adm_format_value_obj(db, dataval, fmt, Nothing)
    End Function

    ''' <summary>
    ''' Reads year, day and month from s at the positions where yyyy, dd and MM or MMM occur in
    ''' from_type. For yyyy-MM-dd, those are positions 1, 9 and 6. It fills td for the caller and
    ''' rebuilds the text through format_date. If a token is missing or a runtime error occurs, it
    ''' returns the input unchanged with e set to True.
    ''' </summary>
    Function format_date_change(ByVal s As String, ByRef from_type As String, ByRef nativedt_format As Boolean, ByRef e As Boolean, ByRef td As Database.date_type, ByRef db As AQTDatabase) As String
        Dim i As Short
        Dim f As String
        Dim tmpdate As Date
        Dim have_quotes As Boolean

        On Error GoTo format_date_change_error

        ' Empty input returns at once, leaving e and td untouched.
        If s = "" Then Return ""

        ' A value wrapped in single quotes is unwrapped for parsing, and the quotes are put back
        ' on both the success and error paths.
        If VB.Left(s, 1) = Chr(39) Then
            s = Mid(s, 2, Len(s) - 2)
            have_quotes = True
        End If

        i = InStr(from_type, "yyyy")
        If i = 0 Then GoTo format_date_change_error

        td.yy = Val(Mid(s, i, 4))
        i = InStr(from_type, "dd")
        If i = 0 Then GoTo format_date_change_error


        td.dd = Val(Mid(s, i, 2))
        ' A binary compare means only uppercase MMM selects a month name. The name is turned into
        ' a month number by parsing a day-name-year string with DateValue.
        i = InStr(from_type, "MMM", CompareMethod.Binary)
        If i > 0 Then
            f = CStr(td.dd) & "-" & Mid(s, i, 3) & "-" & CStr(td.yy)
            tmpdate = DateValue(f)
            td.mm = Month(tmpdate)
        Else
            i = InStr(from_type, "MM")
            If i = 0 Then GoTo format_date_change_error
            td.mm = Val(Mid(s, i, 2))
        End If

        f = format_date(td, nativedt_format, db)

        If have_quotes Then f = Chr(39) & f & Chr(39)
        e = False
        Return f

' DateValue failures land here as well as missing tokens.
format_date_change_error:
        f = s
        If have_quotes Then f = Chr(39) & s & Chr(39)
        e = True
        Return f

    End Function

    ''' <summary>
    ''' Works like format_date_change, but for HH, mm and ss. All three tokens must exist in
    ''' from_type even when s is shorter. Parts beyond the end of s become zero; for example,
    ''' HH:mm:ss with 12:30 gives 0 seconds, because length 5 is less than 7 + 1.
    ''' </summary>
    Function format_time_change(ByVal s As String, ByRef from_type As String, ByRef nativedt_format As Boolean, ByRef e As Boolean, ByRef td As Database.time_type, ByRef db As AQTDatabase) As String
        Dim f As String
        Dim i As Short
        Dim slen As Short
        Dim have_quotes As Boolean

        On Error GoTo format_time_change_error

        If s = "" Then Return ""

        If VB.Left(s, 1) = Chr(39) Then
            s = Mid(s, 2, Len(s) - 2)
            have_quotes = True
        End If

        slen = Len(s)

        i = InStr(from_type, "HH")
        If i = 0 Then GoTo format_time_change_error

        ' Input under four characters gets hour 0 regardless of where HH sits.
        If slen < 4 Then
            td.hh = 0
        Else
            td.hh = Val(Mid(s, i, 2))
        End If

        i = InStr(from_type, "mm")
        If i = 0 Then GoTo format_time_change_error

        If slen < i + 1 Then
            td.nn = 0
        Else
            td.nn = Val(Mid(s, i, 2))
        End If

        i = InStr(from_type, "ss")
        If i = 0 Then GoTo format_time_change_error

        If slen < i + 1 Then
            td.ss = 0
        Else
            td.ss = Val(Mid(s, i, 2))
        End If

        f = format_time(td, nativedt_format, db)

        e = False
        If have_quotes Then
            Return Chr(39) & f & Chr(39)
        Else
            Return f
        End If

format_time_change_error:
        e = True
        If have_quotes Then Return Chr(39) & s & Chr(39)
        Return s

    End Function

    ''' <summary>
    ''' Slices s by the lengths of the date and time patterns, assuming one separator after each.
    ''' For yyyy-MM-dd and HH:mm:ss, the date is characters 1 to 10, the time 12 to 19, and the
    ''' fraction from 21. On any failure, including a failed date or time part, it returns the
    ''' original text.
    ''' </summary>
    Function format_timestamp_change(ByRef s As String, ByRef fd As String, ByRef ft As String, ByRef td As String, ByRef tt As String, ByRef nativedt_format As Boolean, ByRef datalen As Integer, ByRef always_show_time As Boolean, ByRef db As AQTDatabase) As String
        Dim d As Database.date_type
        Dim f As Database.time_type
        Dim t As Database.timestamp_type
        Dim e As Boolean
        Dim dl As Short
        Dim fl As Short
        Dim rs As String
        Dim i As Short
        Dim v As String
        Dim vd As String
        Dim vt As String
        Dim vf As String
        Dim have_quotes As Boolean
        Dim have_quotestring As String = ""
        ' s is ByRef and is shortened when quotes are stripped, so it is restored from orig_s
        ' before every return.
        Dim orig_s As String = s

        On Error GoTo format_tstamp_change_error

        If s = "" Then Return ""

        ' An enclosing single quote or # is remembered and wrapped around the successful result.
        If VB.Left(s, 1) = Chr(39) Or VB.Left(s, 1) = "#" Then
            have_quotestring = VB.Left(s, 1)
            have_quotes = True
            s = Mid(s, 2, Len(s) - 2)
        End If

        If isnullstring(s) Then s = orig_s : Return s

        vd = VB.Left(s, Len(fd))
        vt = Mid(s, Len(fd) + 2, Len(ft))
        vf = Mid(s, Len(fd) + Len(ft) + 3)

        d = New Database.date_type

        rs = format_date_change(vd, fd, nativedt_format, e, d, db)
        If e Then  ' date part unchanged
            GoTo format_tstamp_change_error
        End If

        f = New Database.time_type
        rs = format_time_change(vt, ft, nativedt_format, e, f, db)
        If e Then GoTo format_tstamp_change_error

        t = New Database.timestamp_type
        t.yy = d.yy
        t.mm = d.mm
        t.dd = d.dd
        t.hh = f.hh
        t.nn = f.nn
        t.ss = f.ss
        ' The fraction value is scaled by 1000. The digits typed by the user are then copied back
        ' after the last dot of the formatted result, so their precision is kept; for example, vf
        ' 123456 ends the output with .123456.
        t.fraction = (Val(vf) * 1000)
        ' get_ts_lengths derives the date and fraction lengths passed to ODBCCode.format_timestamp
        ' from datalen.
        get_ts_lengths(datalen, dl, fl)
        v = ODBCCode.format_timestamp(t, nativedt_format, 1, dl, fl, db, always_show_time)
        If t.fraction > 0 Then
            i = InStrRev(v, ".")
            If i > 0 Then
                v = Mid(v, 1, i) & vf
            End If
        End If

        s = orig_s
        If have_quotes Then
            Return have_quotestring & v & have_quotestring
        Else
            Return v
        End If

format_tstamp_change_error:
        s = orig_s
        Return s

    End Function

    ''' <summary>
    ''' Draws one line across the panel's top or bottom edge straight onto the control. The next
    ''' repaint of the control erases it, and drawing errors are ignored.
    ''' </summary>
    Sub draw_panel_line(ByVal p As System.Windows.Forms.Panel, ByVal c As System.Drawing.Color, Optional ByVal linewidth As Integer = 2, Optional ByVal top As Boolean = False)
        Dim gr As Graphics
        Try

            Dim pn As New Pen(c, linewidth)

            Dim r As System.Drawing.Rectangle
            r = p.ClientRectangle
            Dim lineheight As Integer
            If top Then lineheight = r.Top Else lineheight = r.Bottom
            gr = p.CreateGraphics
            gr.DrawLine(pn, r.Left, lineheight, r.Right, lineheight)
            pn.Dispose()
            gr.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The TreeView counterpart of draw_panel_line, with the same edge choice and the same error
    ''' handling.
    ''' </summary>
    Sub draw_tv_line(ByVal tv As System.Windows.Forms.TreeView, ByVal c As System.Drawing.Color, Optional ByVal linewidth As Integer = 2, Optional ByVal top As Boolean = False)
        Dim gr As Graphics
        Try

            Dim pn As New Pen(c, linewidth)

            Dim r As System.Drawing.Rectangle
            r = tv.ClientRectangle
            gr = tv.CreateGraphics
            If top Then
                gr.DrawLine(pn, r.Left, r.Top, r.Right, r.Top)
            Else
                gr.DrawLine(pn, r.Left, r.Bottom, r.Right, r.Bottom)
            End If

            pn.Dispose()
            gr.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a style that callers can combine with Or alongside font_italic.
    ''' </summary>
    Function font_bold(ByVal bold As Boolean) As FontStyle
        Return IIf(bold, FontStyle.Bold, FontStyle.Regular)
    End Function
    Function font_italic(ByVal italic As Boolean) As FontStyle
        Return IIf(italic, FontStyle.Italic, FontStyle.Regular)
    End Function

    Function GetCurrDir() As String
        Return Environment.CurrentDirectory
    End Function

    ''' <summary>
    ''' Finds name= in db.dbinfo without regard to case and returns the text up to the next
    ''' semicolon, with double quotes removed. For example, uid on UID="ab"; gives ab. A missing
    ''' database or parameter gives an empty string.
    ''' </summary>
    Function get_connection_parm(ByVal db As AQTDatabase, ByVal parmname As String) As String
        Dim ps As String
        Dim i As Boolean
        Dim temp As String = ""
        Dim c As String

        If db Is Nothing Then Return temp

        ps = parmname & "="
        i = InStr(1, db.dbinfo, ps, CompareMethod.Text) > 0
        If Not i Then Return temp

        temp = text_between(db.dbinfo, ps, ";")
        c = Chr(34)
        i = False
        temp = removechar(temp, c, i)

        Return temp
    End Function

    Function convert_dateformat(ByVal df As String) As String
        Dim t As String
        ' mmm must be converted first, because replacing mm alone would turn mmm into MMm.
        convert_dateformat = Replace(df, "mmm", "MMM")
        t = Replace(convert_dateformat, "mm", "MM")
        convert_dateformat = t
    End Function

    Function convert_timeformat(ByVal tf As String) As String
        Dim t As String
        ' Converts VB-style nn minutes to mm and hh to 24-hour HH, as .NET format strings expect.
        convert_timeformat = Replace(tf, "nn", "mm")
        t = Replace(convert_timeformat, "hh", "HH")
        convert_timeformat = t
    End Function
    Sub ActivateWindow(ByVal f As Form)
        Try

            ' A minimized form is restored first so that it can take focus. Errors are ignored.
            If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
            f.Focus()
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds to IsDate by rejecting text with exactly one dot or exactly one hyphen, such as 3.5 or
    ''' 10-2. Two separators are still accepted.
    ''' </summary>
    Function is_date(ByVal inval As String) As Boolean

        If Not IsDate(inval) Then
            Return False
        End If
        Dim c As String
        If InStr(inval, ".") > 0 Then
            c = "."
            If count_char(inval, c) = 1 Then Return False
        End If
        If InStr(inval, "-") > 0 Then
            c = "-"
            If count_char(inval, c) = 1 Then Return False
        End If
        Return True  ' Assume it is a valid date
    End Function
    Sub FilterEnter(ByVal txtfilter As System.Windows.Forms.TextBox, Optional ByVal msg As String = "Filter objects")
        ' msg works as placeholder text: it is cleared when the box is entered and put back by
        ' FilterReset when the box is left empty.
        If txtfilter.Text = msg Then txtfilter.Text = ""
        select_text(txtfilter)
    End Sub
    Sub FilterReset(ByVal txtfilter As System.Windows.Forms.TextBox, Optional ByVal msg As String = "Filter objects")
        If txtfilter.Text = "" Then txtfilter.Text = msg
    End Sub
    ''' <summary>
    ''' Passes the filter to the dbatabfilt dialog through the shared dbatabfilt_value. The
    ''' placeholder is sent as empty, and the box is rewritten only if the dialog changed the value.
    ''' </summary>
    Sub FilterDoubleClick(ByVal txtfilter As System.Windows.Forms.TextBox, ByVal caption As String, Optional ByVal msg As String = "Filter objects")
        If caption = "" Then caption = "Filter rows"
        dbatabfilt_value = txtfilter.Text

        If dbatabfilt_value = msg Then dbatabfilt_value = ""

        dbatabfilt.dbatabfilt_title = caption
        dbatabfilt.ShowDialog()

        If dbatabfilt_value <> txtfilter.Text Then
            txtfilter.Text = dbatabfilt_value
            If txtfilter.Text = "" Then txtfilter.Text = msg
        End If

    End Sub
    ''' <summary>
    ''' Checks run in order and the first match wins, so a name containing db2 maps to db2 even if
    ''' it also contains a later keyword. Unmatched names give other.
    ''' </summary>
    Function get_image_for_driver(ByVal drivername As String) As String
        Dim dn As String
        dn = drivername.ToLower
        If dn.Contains("db2") Then Return "db2"
        If dn.Contains("oracle") Then Return "oracle"
        If dn.Contains(".mdb") Then Return "access"
        If dn.Contains("sqlite") Then Return "sqllite"
        If dn.Contains(".xls") Then Return "excel"
        If dn.Contains("mysql") Then Return "mysql"
        If dn.Contains("informix") Then Return "informix"
        If dn.Contains("teradata") Then Return "teradata"
        If dn.Contains("sql server") Then Return "sqlserver"
        If dn.Contains("netezza") Then Return "netezza"
        If dn.Contains("postgres") Then Return "postgres"
        If dn.Contains("sybase") Then Return "sybase"

        Return "other"
    End Function
    ''' <summary>
    ''' Starts from the option delimiter for this database. A script whose text begins with the
    ''' --aqt options,sdelim= header, in any case, overrides it with the decoded text up to the line
    ''' feed, without a trailing CR. found_delim reports whether the override happened, and any
    ''' exception keeps the default.
    ''' </summary>
    Function sql_get_delim(ByVal sql As String, ByVal db As AQTDatabase, ByRef found_delim As Boolean) As String
        Dim sd As String = opt.semidelim(db)
        found_delim = False
        Try

            If sql.ToLower.StartsWith("--aqt options,sdelim=") Then
                Dim s As String = text_between(sql, "=", vbLf)
                s = remove_last_char(s, vbCr).Trim
                sd = batch_delim_decode(s)
                found_delim = True
            End If
        Catch ex As Exception

        End Try
        Return sd
    End Function
    ''' <summary>
    ''' Peels leading lines accepted by both isaqtcomm and isaqtcomm_inline into the returned
    ''' collection, leaving the rest in outsql. It stops at the first line that fails either test. A
    ''' final line with no line feed is never examined.
    ''' </summary>
    Function GetAQTCommands(ByVal insql As String, ByRef outsql As String) As VB.Collection
        outsql = insql
        Dim p As Integer = InStr(insql, vbLf)
        Dim a As String
        Dim cs As New VB.Collection

        While p <> 0
            a = VB.Left(outsql, p - 1)
            If isaqtcomm(a) Then
                If a.EndsWith(vbLf) Then a = VB.Left(a, Len(a) - 1)
                If isaqtcomm_inline(a) Then
                    cs.Add(a)
                    outsql = Mid(outsql, p + 1)
                    p = InStr(outsql, vbLf) ' there might be more than one option on the line
                Else
                    Exit While
                End If
            Else
                Exit While
            End If
        End While

        Return cs
    End Function
    Function SplitSQLIntoStmts_old(ByVal sqltext As String, ByVal db As AQTDatabase, ByRef delim As String) As VB.Collection
        Return Nothing
    End Function
End Module
