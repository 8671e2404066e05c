' Converts values between the text a database returns and the text shown to users or sent back in
' SQL, and keeps the shared per-parameter arrays in step. The display helpers turn raw column
' strings into a null marker, reformatted dates and times, dotted decimals or True/False.
' format_timestamp, format_date and format_time build text from split date parts, using either the
' connection's own formats or the user's option formats. The format_date_to* functions go the
' other way, wrapping a literal in TO_DATE or TO_TIMESTAMP with a mask built from the connection's
' formats, and unformat_date_todate pulls that literal back out.
Imports Microsoft.VisualBasic.Compatibility

Module ODBCCode
    ''' <summary>
    ''' odbc_parms_count is set by resize_parms to the upper bound the parameter arrays were last
    ''' sized to.
    ''' </summary>
    Public odbc_parms_count, odbc_numparms As Short
    Public sql_parms() As String
    Public sql_parms_len() As Integer
    ''' <summary>
    ''' Every parameter array listed here is given the same upper bound, and existing entries are
    ''' kept, so index i names the same parameter in all of them; shrinking drops the entries above
    ''' newsize.
    ''' </summary>
    Public Sub resize_parms(ByRef newsize As Short)
        'odbc
        ReDim Preserve parms_desc(newsize)
        ReDim Preserve parms_value(newsize)
        ReDim Preserve parms_type(newsize)
        ReDim Preserve parms_len(newsize)
        ReDim Preserve parms_dropdown(newsize)
        ReDim Preserve parms_filedir(newsize)
        ReDim Preserve parms_filetype(newsize)
        ReDim Preserve sql_parms_value(newsize)
        ReDim Preserve sql_parms_ptype(newsize)
        ReDim Preserve sql_parms_dtype(newsize)
        ReDim Preserve sql_gotparms(newsize)
        ' Tracing happens only in debug mode and runs before the count is updated.
        If dbug Then
            mod_trace("resize_parms", CStr(newsize), "", "", "", "", "", "", "")
        End If
        odbc_parms_count = newsize
    End Sub

    ''' <summary>
    ''' Each branch picks one display rule from the ODBC type code in dtype; dlen is used only by
    ''' the timestamp branch, where it is passed on as the column length.
    ''' </summary>
    Public Function do_disp_nondisp(ByRef s As String, ByRef dtype As Short, ByRef dlen As Integer, _
        ByRef db As AQTDatabase) As String

        Dim mydate As Database.date_type = Nothing
        Dim mytime As Database.time_type
        Dim islocal As Boolean
        ' The "?" marker is checked before the null test, so it is shown as is and never replaced
        ' by the null display text.
        If s = "?" Then 'unknown
            do_disp_nondisp = s
        ElseIf isnullstring(s) Then
            do_disp_nondisp = opt.null_display(db)
        Else
            Select Case dtype
                Case ODBC.SQL_DATE
                    'SQL_DATE
                    do_disp_nondisp = format_date_change(s, opt.date_format(db), True, islocal, mydate, db)
                Case ODBC.SQL_TIME
                    'SQL_TIME
                    do_disp_nondisp = format_time_change(s, opt.time_format(db), True, islocal, mytime, db)
                Case ODBC.SQL_TIMESTAMP
                    'SQL_TIMESTAMP
                    'fractions questionable
                    do_disp_nondisp = format_timestamp_change(s, opt.date_format(db), opt.time_format(db), _
                        db.dformat, db.tformat, True, dlen, db.showts = "A", db)

                ' Each comma becomes a dot, so "3,5" is shown as "3.5"; integer types fall to Case
                ' Else and keep their text.
                Case ODBC.SQL_DECIMAL, ODBC.SQL_FLOAT, ODBC.SQL_REAL, ODBC.SQL_DOUBLE
                    do_disp_nondisp = Replace(s, ",", ".")
                    'change thousand, to decimal . except for int times
                Case ODBC.SQL_BIT
                    ' Only the exact strings "0" and "1" are mapped; any other bit text is shown
                    ' unchanged.
                    Select Case s
                        Case "0"
                            do_disp_nondisp = "False"
                        Case "1"
                            do_disp_nondisp = "True"
                        Case Else
                            do_disp_nondisp = s
                    End Select
                Case Else
                    do_disp_nondisp = s
            End Select
        End If
    End Function

    ''' <summary>
    ''' A negative length stands for a null value and gets the null display text; a zero or positive
    ''' length gives an empty string, so -1 shows the null marker and 0 shows nothing.
    ''' </summary>
    Public Function format_nullblank(ByVal db As AQTDatabase, ByRef l As Integer) As String
        'if l<0, then null
        If l < 0 Then 'null
            format_nullblank = opt.null_display(db)
        Else
            format_nullblank = ""
        End If
    End Function

    ''' <summary>
    ''' The input is returned unchanged.
    ''' </summary>
    Public Function format_tstamp_d2u(ByRef s As String) As String
        'do sybase timestamps use this ?
        format_tstamp_d2u = s
    End Function

    ''' <summary>
    ''' Derives fraction digits and characters to cut from a timestamp column length, where 19 is a
    ''' timestamp with seconds. Length 23 gives dec 3 and trunc 0; length 16 gives dec 0 and trunc
    ''' 3; lengths 19 and 20 give zero for both.
    ''' </summary>
    Public Sub get_ts_lengths(ByRef inlen As Integer, ByRef dec As Short, ByRef trunc As Short)


        dec = 0
        trunc = 0

        If inlen > 20 Then
            dec = CShort(inlen - 20)
        ElseIf inlen < 19 Then
            trunc = CShort(19 - inlen)
        End If
    End Sub

    ''' <summary>
    ''' Builds timestamp text from split parts. The date format comes from the connection when
    ''' nativedt_format is set, otherwise from the user's options. dec and trunc are normally the
    ''' results of get_ts_lengths.
    ''' </summary>
    Public Function format_timestamp(ByRef ts As Database.timestamp_type, ByRef nativedt_format As Boolean, _
    ByRef l As Integer, ByRef dec As Short, ByRef trunc As Short, ByRef db As AQTDatabase, _
    Optional ByRef showtime As Boolean = False) As String
        ' Out-of-range parts make DateSerial or TimeSerial raise an error, which jumps to BadDate
        ' and returns an "Invalid date" message with the raw parts instead of throwing.
        On Error GoTo BadDate
        Dim d As Date = DateSerial(ts.yy, ts.mm, ts.dd)
        Dim t As Date = TimeSerial(ts.hh, ts.nn, ts.ss)
        Dim dformat, tformat, tsdelim, aqt_type As String
        ' Without a connection, the option formats and a single space delimiter are used, and
        ' aqt_type stays empty, so the nine-digit fraction path is taken.
        If db Is Nothing Then
            tformat = opt.time_format.value
            dformat = opt.date_format.value
            tsdelim = " "
            aqt_type = ""
        Else
            tformat = db.tformat
            dformat = db.dformat
            tsdelim = db.tsdelim
            aqt_type = db.aqt_type
        End If
        Dim s As String = VB6.Format(t, tformat)
        ' TimeSerial rolls hour 24 over to 0, so the first two characters are overwritten with
        ' "24"; this assumes the time format begins with a two-digit hour.
        If ts.hh = 24 Then Mid$(s, 1, 2) = "24"
        'While truncating fractional parts, we need to use ROUND - not yet, then
        'change June?
        If nativedt_format Then
            ' A midnight time with no fraction is shown as a date only, unless showtime asks for
            ' the time.
            If t = #12:00:00 AM# And ts.fraction = 0 And Not showtime Then
                format_timestamp = VB6.Format(d, dformat)
            Else
                'want to see the time in this case?
                format_timestamp = VB6.Format(d, dformat) & tsdelim & s
                ' The fraction is padded to nine digits and cut to dec digits, so fraction
                ' 123456789 with dec 3 adds ".123". The fraction is added only when it is non-zero
                ' or showtime is set.
                If dec > 0 And (showtime Or ts.fraction > 0) Then
                    format_timestamp = format_timestamp & "." & _
                        Left$(VB6.Format(ts.fraction, "000000000"), dec)
                Else
                    ' Cutting applies only when no fraction was added; trunc 3 removes the last
                    ' three characters, such as ":ss".
                    If trunc > 0 Then
                        format_timestamp = Left$(format_timestamp, Len(format_timestamp) - trunc)
                    End If
                End If
            End If
            ' DateSerial maps years below 100 into a century window, so the literal year is
            ' written back into the text.
            If ts.yy < 100 Then
                format_timestamp = format_date_low(format_timestamp, dformat, ts.yy)
            End If
        Else
            If t = #12:00:00 AM# And ts.fraction = 0 And Not showtime Then
                format_timestamp = VB6.Format(d, opt.date_format(db))
            Else
                'want to see the time in this case?
                format_timestamp = VB6.Format(d, opt.date_format(db)) & tsdelim & s
                If dec > 0 And (showtime Or ts.fraction > 0) Then
                    ' For aqt_type "H" the fraction is padded to six digits rather than nine
                    ' before being cut.
                    If aqt_type = "H" Then
                        format_timestamp = format_timestamp & "." & _
                            Left$(VB6.Format(ts.fraction, "000000"), dec)
                    Else
                        format_timestamp = format_timestamp & "." & _
                            Left$(VB6.Format(ts.fraction, "000000000"), dec)
                    End If
                Else
                    If trunc > 0 Then
                        format_timestamp = Left$(format_timestamp, Len(format_timestamp) - trunc)
                    End If
                End If
            End If
            If ts.yy < 100 Then
                format_timestamp = format_date_low(format_timestamp, opt.date_format(db), ts.yy)
            End If

        End If
        Exit Function
BadDate:
        format_timestamp = "Invalid date " & ts.yy & "-" & ts.mm & "-" & ts.dd
    End Function
    Public Function format_time(ByRef td As Database.time_type, ByRef nativedt_format As Boolean, _
         ByRef db As AQTDatabase) As String

        Dim s As String
        Dim t As Date = TimeSerial(td.hh, td.nn, td.ss)
        If nativedt_format Then
            s = VB6.Format(t, db.tformat)
        Else
            s = VB6.Format(t, opt.time_format(db))
        End If
        ' As in format_timestamp, hour 24 is restored after TimeSerial rolls it to 0.
        If td.hh = 24 Then Mid$(s, 1, 2) = "24"
        'determine 24 here
        format_time = s
    End Function
    Public Function format_date(ByRef td As Database.date_type, ByRef nativedt_format As Boolean, _
      ByRef db As AQTDatabase) As String
        Dim s As String
        Dim d As Date = DateSerial(td.yy, td.mm, td.dd)
        Dim dformat As String
        If nativedt_format Then
            dformat = db.dformat
        Else
            dformat = opt.date_format(db)
        End If
        s = VB6.Format(d, dformat)
        ' Years below 100 are written back over the windowed year, as in format_timestamp.
        If td.yy < 100 Then
            s = format_date_low(s, dformat, td.yy)
        End If
        format_date = s
    End Function
    ''' <summary>
    ''' Overwrites the four year characters at the place where "yyyy" sits in dformat. With
    ''' "mm/dd/yyyy" and yy 5, the four characters from position 7 become "0005". This assumes the
    ''' text before the year has the same width as in the pattern; if the pattern has no "yyyy",
    ''' indate is returned unchanged.
    ''' </summary>
    Public Function format_date_low(ByRef indate As String, ByRef dformat As String, ByRef yy As Short) As String
        'indate is alway 4-digit year - format w/ requested date format
        'we just want to apply dformat
        Dim yyloc As String
        yyloc = InStr(1, dformat, "yyyy", CompareMethod.Text)
        format_date_low = indate
        If yyloc > 0 Then
            Mid(format_date_low, CInt(yyloc), 4) = VB6.Format(yy, "0000")
        End If
    End Function

    ''' <summary>
    ''' Chooses the TO_DATE or TO_TIMESTAMP form from the column type prefix; any other type returns
    ''' s unchanged.
    ''' </summary>
    Public Function format_date_todate(ByVal coltype As String, ByRef db As AQTDatabase, _
        ByRef s As String, Optional ByRef havequotes As Boolean = True) As String
        'everything is passed along to this function with a coltype
        If coltype.StartsWith("DATE") Then
            Return format_date_todate(db, s, havequotes)
        ElseIf coltype.StartsWith("TIMESTAMP") Then
            Return format_date_totimestamp(db, s, havequotes)
        End If
        Return s
    End Function
    Public Function format_date_todate(ByRef db As AQTDatabase, ByRef s As String, _
    Optional ByRef havequotes As Boolean = True) As String
        On Error GoTo err_transform
        'we have a date field
        'convert to generic format
        If isnullstring(s) Or StrComp(Left(s, 3), "sys", CompareMethod.Text) = 0 Then
            format_date_todate = s
            Exit Function
        End If
        Dim form As String
        Dim l As Short
        ' A "?" parameter marker gets the full date-and-time mask. A literal gets the mask cut to
        ' its own length, without the quotes, so a quoted 10-character date gets only the first 10
        ' characters of the mask.
        If s = "?" Then
            form = db.dformat & " " & db.tformat
        Else
            l = Len(s)
            If Left(s, 1) = "'" And Right(s, 1) = "'" Then
                'strip quotes
                l = l - 2
            End If
            form = Left(db.dformat & " " & db.tformat, l)
        End If
        ' The order matters: "YYYY-MM-DD hh:mm:ss" becomes "YYYY-mm-DD hh24:mi:ss". Minutes
        ' written "mm" become "mi" before uppercase month "MM" becomes "mm", so the month is not
        ' turned into minutes.
        form = Replace(form, "mmm", "mon", 1, -1, CompareMethod.Text)
        form = Replace(form, "nn", "mi")
        form = Replace(form, "hh", "hh24", 1, -1, CompareMethod.Text)
        form = Replace(form, "mm", "mi")
        form = Replace(form, "MM", "mm")
        ' When havequotes is True, s is wrapped in single quotes; otherwise it is placed in the
        ' call as is.
        If havequotes Then
            format_date_todate = "TO_DATE('" & s & "','" & form & "')"
        Else
            format_date_todate = "TO_DATE(" & s & ",'" & form & "')"
        End If
        Exit Function
        'bad data - should not happen - allow error to occur on server
err_transform:
        ' Any error during the transform returns the input unchanged.
        format_date_todate = s

    End Function

    ''' <summary>
    ''' Works like format_date_todate, but builds a TO_TIMESTAMP call and can add a
    ''' fractional-seconds mask.
    ''' </summary>
    Public Function format_date_totimestamp(ByVal db As AQTDatabase, ByVal s As String, Optional ByVal havequotes As Boolean = True, Optional ByVal always_do_fractional_part As Boolean = False) As String
        On Error GoTo err_transform
        'we have a timestamp field
        'check time not available?
        'convert to generic format
        If isnullstring(s) Or StrComp(Left(s, 3), "sys", CompareMethod.Text) = 0 Then
            Return s
        End If
        Dim form As String
        Dim l As Integer
        If s = "?" Then
            form = db.dformat & " " & db.tformat
        Else
            l = Len(s)
            If Left(s, 1) = "'" And Right(s, 1) = "'" Then
                'strip quotes
                l = l - 2
            End If
            form = Left(db.dformat & " " & db.tformat, l)
        End If
        form = Replace(form, "mmm", "mon", 1, -1, CompareMethod.Text)
        form = Replace(form, "nn", "mi")
        form = Replace(form, "mm", "mi")
        form = Replace(form, "MM", "mm")
        form = Replace(form, "hh", "hh24", 1, -1, CompareMethod.Text)
        ' A "?" marker has no dot, so it gets ".ff" only when always_do_fractional_part is set.
        If InStr(s, ".") > 0 Or always_do_fractional_part Then
            'if the input string includes a decimal point, assume we'll be using
            'fractional seconds
            form = form & ".ff"
        End If
        If havequotes Then
            format_date_totimestamp = "TO_TIMESTAMP('" & s & "','" & form & "')"
        Else
            format_date_totimestamp = "TO_TIMESTAMP(" & s & ",'" & form & "')"
        End If
        Return format_date_totimestamp
        'bad data - should not happen - allow error to occur on server
err_transform:
        Return s

    End Function

    ''' <summary>
    ''' Returns the first argument of a TO_DATE or TO_TIMESTAMP call: the text between the first "("
    ''' and the comma found from just after it. "TO_DATE('x','fmt')" gives "'x'"; text with no "("
    ''' or no comma is returned unchanged.
    ''' </summary>
    Public Function unformat_date_todate(ByRef db As AQTDatabase, ByRef s As String) As String
        'this handles any to_date / to_timestamp
        Dim b1, e1 As Short
        b1 = InStr(s, "(")
        If b1 = 0 Then Return s
        e1 = findstring(s, b1 + 1, outlen, ",", True, "", False, "", False, False)
        If e1 = 0 Then Return s
        Return Mid(s, b1 + 1, e1 - b1 - 1)
    End Function
    ''' <summary>
    ''' Returns an empty string and ignores its arguments.
    ''' </summary>
    Public Function unused_SQLErrMsg(ByRef db As AQTDatabase, ByRef shstmt As Integer, ByRef errplace As String, Optional ByRef setmsg As Boolean = True) As String
        unused_SQLErrMsg = ""
    End Function
    Public Sub unused_SQLCleanup(ByRef db As AQTDatabase, ByRef inthstmt As Integer, ByRef calledfrom As String, _
        Optional ByRef do_dbug As Boolean = True)
    End Sub
    ''' <summary>
    ''' Does nothing when q is Nothing. Otherwise it closes the query and clears the caller's
    ''' variable through ByRef, so a second call is harmless.
    ''' </summary>
    Public Sub SQLCleanup(ByRef q As aqtdbinterface.aqtquery, ByRef calledfrom As String, Optional ByRef do_dbug As Boolean = True)
        If (q Is Nothing) Then Exit Sub
        q.CloseQuery(calledfrom, True)
        q = Nothing
    End Sub
End Module
