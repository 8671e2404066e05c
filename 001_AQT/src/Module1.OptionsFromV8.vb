' Decodes settings stored by an older version, mostly one fixed-position character string, into
' the shared opt object and saves them. It also fills "?" markers in SQL text with parameter
' values, and maps ODBC type codes or type-name text to one-letter type groups.
' set_options_from_v8 reads the string from the OPTIONS store plus a few separate keys, calls
' set_options_from_v8_date, and only then calls opt.SaveOptions. The dbg overload of col_type2
' turns a type name into a code through col_type_rev and classifies that code with the Short
' overload.
Option Strict Off
Option Explicit On
Partial Module Module1

    ' Sybase ASA, MS ACCESS, etc...

#Region "SQL Constants from V8 (partial)"

#End Region

    ''' <summary>
    ''' Fills up to nine "?" markers, in order, from Parms(1) to Parms(9), so index 0 is never read.
    ''' It stops at the first marker that is missing or at the first empty parameter, and numparms
    ''' reports how many were filled. Example: "a=? and b=?" with Parms(1)="x" and Parms(2)="5"
    ''' becomes "a='x' and b=5" with numparms=2. If all nine are filled, the loop ends with i=10,
    ''' which gives numparms=9.
    ''' </summary>
    Function replace_parms(ByVal sql As String, ByRef Parms() As String, ByRef numparms As Short, Optional ByRef noquote As Boolean = False) As String

        Dim i, u1, u2 As Integer
        Dim quote, tmparr() As String
        u2 = 1
        For i = 1 To 9
            '       Search for first parameter
            u1 = InStr(u2, sql, "?")
            ' Each pass searches from just after the previously substituted value, because earlier
            ' markers have already been replaced.
            If u1 = 0 Then Exit For

            'Otherwize, replace the parameter with quotes
            If Len(Parms(i)) = 0 Then
                Exit For
            End If

            '   Is the parameter is numeric or already quoted?
            If IsNumeric(Parms(i)) Or Left(Parms(i), 1) = "'" Or (u1 > 1 AndAlso Mid(sql, u1 - 1, 1) = "'") Or noquote Then
                quote = ""
            Else
                quote = "'"
            End If

            '   Build the s1
            If quote = "'" Then
                ' Single quotes inside the value are doubled only when this code adds the
                ' surrounding quotes. Values left unquoted are inserted as they are.
                tmparr = New String() {Left(sql, u1 - 1), quote, Replace(Parms(i), "'", "''"), quote, Mid(sql, u1 + 1)}
            Else
                tmparr = New String() {Left(sql, u1 - 1), quote, Parms(i), quote, Mid(sql, u1 + 1)}
            End If
            sql = String.Concat(tmparr)
            ' Moves the search start to just past the inserted value, so a "?" inside a value is
            ' never taken as a marker. In the example above, "a='x' and b=?" has length 13 and the
            ' remaining tail " and b=?" has length 8, so u2 = 13-8+1 = 6.
            u2 = Len(sql) - Len(tmparr(4)) + 1
        Next

        numparms = CShort(i - 1)
        Return sql

    End Function

    ''' <summary>
    ''' Returns at once without reading or changing optval. The error label can only be reached
    ''' through a raised error.
    ''' </summary>
    Sub set_options(ByRef optval As String)

        On Error GoTo ERROR_set_options
        Exit Sub

ERROR_set_options:
        err_msg_simple("set_options", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Each option comes from one or more 1-based positions of the "List1" string. Mid past the end
    ''' of the string returns "", so a shorter string from an older release falls back to a default.
    ''' A test written as = "Y" gives False when the position is missing, and a test written as
    ''' &lt;&gt; "N" gives True.
    ''' </summary>
    Sub set_options_from_v8()

        Dim i As Integer
        Dim option_string As String
        Dim connstr, s As String
        Dim tstr As String

        On Error GoTo ERROR_set_options_from_v8
        option_string = Get_Setting(OPTIONS, "List1", "", False, False)
        opt.uncommitted_read.value = Val(Mid(option_string, 2, 1)) = 1
        opt.use_odbc_functions.value = Mid(option_string, 3, 1) = "Y"
        opt.useparms.value = Mid(option_string, 4, 1) = "Y"
        ' Positions 5-8 hold the row limit. Blank means EVALROWS, and unless regtype is R, X or ?
        ' the stored value is replaced by EVALROWS anyway. The codes 9999, 9998 and 9997 map to
        ' 10000, MAXCOLSLIMIT and MAXROWSLIMIT; any other value goes through Val, so "0500"
        ' becomes 500.
        tstr = Mid(option_string, 5, 4)
        If tstr = "" Then
            i = EVALROWS
        Else
            If regtype <> "R" And regtype <> "X" And regtype <> "?" Then       'Convert DB2-Unix upgrades to rowcount
                tstr = CStr(EVALROWS)
            End If
            If tstr = "9999" Then       'Added to convert "No Limit" for PostgresSQL
                i = 10000
            ElseIf tstr = "9998" Then
                i = MAXCOLSLIMIT
            ElseIf tstr = "9997" Then
                i = MAXROWSLIMIT
            Else
                i = CInt(Val(tstr))
            End If
        End If
        opt.maxrows.value = i
        tstr = Mid(option_string, 9, 1)
        opt.stoponerror.value = tstr = "" Or tstr = "Y"                       'Blank was not checked in V9 options so it means a V8 Upgrade
        tstr = Mid(option_string, 10, 3)
        If tstr = "" Then
            opt.timeout.value = 30
        Else
            opt.timeout.value = CInt(Val(tstr))
        End If
        ' Async mode is 1 when position 13 is Y. Otherwise it is 2 if the separate ShowCancel key
        ' is Y, and 0 if not.
        If Mid(option_string, 13, 1) = "Y" Then                 'Async mode (was blocking), cancel was broken
            opt.asyncmode.value = 1
        Else                                                    'Blocking mode
            If Get_Setting(OPTIONS, "ShowCancel", "", False, False) = "Y" Then
                opt.asyncmode.value = 2
            Else
                opt.asyncmode.value = 0
            End If
        End If
        ' Positions 14-17 hold the column limit. Blank means 200, "0000" means 100000, "9999"
        ' means 10000, and anything else goes through Val.
        tstr = Mid(option_string, 14, 4)
        If tstr = "" Then
            opt.maxcol.value = 200
        Else
            If tstr = "0000" Then                                   'Added to convert "No Limit" for PostgresSQL
                opt.maxcol.value = 100000
            ElseIf tstr = "9999" Then
                opt.maxcol.value = 10000
            Else
                opt.maxcol.value = CInt(Val(tstr))
            End If
        End If
        tstr = Mid(option_string, 18, 1)             'Nothing was checked for V9
        ' connstr is reused here only as a temporary holder for the null display text. Only "1"
        ' selects an empty display.
        Select Case tstr
            Case "0" : connstr = AQTNULLB
            Case "1" : connstr = ""
            Case "2" : connstr = AQTNULL
            Case Else : connstr = AQTNULLB        'Blank for V8 Upgrades means "(null)"
        End Select
        opt.null_display.value = connstr
        tstr = Mid(option_string, 19, 1)             'Nothing was checked for V9
        If Trim(tstr) = "" Then
            opt.quotenames.value = False
        Else
            opt.quotenames.value = (Val(tstr) <> 0)
        End If
        opt.runsql.value = (Mid(option_string, 20, 1) = "Y")
        opt.chartstamps.value = (Mid(option_string, 21, 1) = "Y")
        opt.newdatawindow.value = (Mid(option_string, 22, 1) <> "N") 'True for V9 Upgrades
        opt.numjust.value = (Val(Mid(option_string, 23, 1)) <> 0)   'False for V9 Upgrades
        opt.newsqlwindow.value = (Mid(option_string, 24, 1) = "Y")
        opt.newguiwindow.value = (Mid(option_string, 25, 1) = "Y")
        opt.showrownum.value = (Mid(option_string, 26, 1) = "Y")
        ' The statement delimiter starts from the SQLDelim key, or ";" if that key is empty.
        ' Position 27 set to Y overrides it with "/", and position 28 is checked last, so AQTGO
        ' wins when both are Y.
        connstr = Get_Setting(OPTIONS, "SQLDelim", "", False, False)
        If connstr <> "" Then
            opt.semidelim.value = connstr
        Else
            opt.semidelim.value = ";"
        End If
        If Mid(option_string, 27, 1) = "Y" Then         'Semicolon was not checked on V9 options so it means a V8 Upgrade
            opt.semidelim.value = "/"
        End If
        If Mid(option_string, 28, 1) = "Y" Then
            opt.semidelim.value = AQTGO
        End If

        opt.close_when_all_windows_closed.value = (Mid(option_string, 29, 1) = "Y")
        opt.prompt_to_close.value = (Mid(option_string, 30, 1) = "Y")
        opt.showgby.value = (Mid(option_string, 31, 1) <> "N")
        opt.dialog.value = (Mid(option_string, 34, 1) = "Y")

        opt.readonlymode.value = (Mid(option_string, 35, 1) = "Y")
        ' OEM mode forces read-only mode on, whatever position 35 holds.
        If oem_mode Then
            opt.readonlymode.value = True
        End If
        opt.prompt_query.value = (Mid(option_string, 36, 1) <> "N")
        opt.enforce_safemode.value = (Mid(option_string, 38, 1) = "Y")      'Not the safe mode feature added in V7 or the obsolete Safemode in OPTIONS above
        opt.autocommit.value = (Mid(option_string, 40, 1) <> "N")
        opt.grid_sel.value = (Mid(option_string, 42, 1) = "Y")
        opt.adm_hide_adm.value = (Mid(option_string, 43, 1) <> "Y")
        opt.mult_same_window.value = (Mid(option_string, 44, 1) = "Y")
        opt.mult_same_window2.value = (Mid(option_string, 45, 1) = "Y")
        opt.mult_blank.value = (Mid(option_string, 46, 1) <> "N")           'True for V9 Upgrades
        opt.allow_more_rows.value = (Mid(option_string, 47, 1) = "Y")

        opt.cont_on_fetch_err.value = (Mid(option_string, 48, 1) = "Y")
        ' Safe-number defaults to 1 only when position 49 is missing. A character present but not
        ' a digit gives Val 0.
        If Mid(option_string, 49, 1) = "" Then
            opt.safenum.value = 1
        Else
            opt.safenum.value = CInt(Val(Mid(option_string, 49, 1)))      'Not set for Light Version
        End If
        opt.do_unicode.value = (Mid(option_string, 50, 1) <> "N")   'True for V9 Upgrades
        opt.add_fetch_rows_for_db2.value = (Mid(option_string, 51, 1) = "Y")
        opt.sqlclear.value = (Mid(option_string, 52, 1) = "Y")
        opt.bind_as_char.value = (Mid(option_string, 53, 1) = "Y")
        opt.use_getdata_all.value = (Mid(option_string, 54, 1) = "Y")
        opt.unicode_oracle.value = (Mid(option_string, 56, 1) = "Y")
        opt.unicode_sqlserver.value = (Mid(option_string, 57, 1) <> "N")
        opt.rowcount.value = (Mid(option_string, 58, 1) = "Y")
        opt.execdirect.value = (Mid(option_string, 59, 1) = "Y")
        opt.unicode_sybase.value = (Mid(option_string, 61, 1) <> "N")   'True for V9 Upgrades
        opt.linkdatawindow.value = (Mid(option_string, 62, 1) = "Y")
        opt.unicode_sybaseASA.value = (Mid(option_string, 63, 1) <> "N")   'True for V9 Upgrades
        opt.replace_hex00.value = (Mid(option_string, 64, 1) = "Y")
        opt.prompt_tran.value = (Mid(option_string, 65, 1) <> "N")  'True for V9 Upgrades
        opt.grid_format.value = (Mid(option_string, 66, 1) <> "N")  'True for V9 Upgrades
        opt.deferred_prepare.value = (Mid(option_string, 67, 1) <> "N")  'True for V9 Upgrades
        opt.unicode_cols.value = (Mid(option_string, 68, 1) = "Y")
        opt.disable_save_pwd.value = (Mid(option_string, 69, 1) = "Y")
        '   Skip bcp_support
        opt.right_trim.value = (Mid(option_string, 71, 1) <> "N")
        opt.showfav.value = (Mid(option_string, 73, 1) = "Y")           'This is ignored by V10, but...
        opt.autosave.value = (Mid(option_string, 74, 1) = "Y")          'Favorites are now just a way of positioning the last tree
        opt.showsaved.value = (Mid(option_string, 75, 1) <> "N")        'Handy for jumping from one saved query/table to another
        opt.ebcdic.value = (Mid(option_string, 76, 1) = "Y")
        opt.show_user_in_dbname.value = (Mid(option_string, 77, 1) = "Y")
        opt.apply_layout_to_query.value = (Mid(option_string, 78, 1) = "Y")
        opt.apply_layout_to_table.value = (Mid(option_string, 79, 1) = "Y")

        opt.as400_show_headers.value = (Mid(option_string, 80, 1) = "Y")
        opt.oracle_tochar_tstamp.value = (Mid(option_string, 81, 1) <> "N")        'True for V9 Upgrades
        opt.more_rows_append.value = (Mid(option_string, 82, 1) = "Y")
        opt.postgres_setlimit.value = (Mid(option_string, 83, 1) = "Y")
        opt.remove_comments.value = (Mid(option_string, 84, 1) <> "N")          'True for V9 Upgrades
        opt.disable_odbc_admin.value = (Mid(option_string, 85, 1) = "Y")
        opt.use_server_name.value = (Mid(option_string, 86, 1) = "Y")           'Field was not established in V9
        opt.oracle_replace_crlf.value = (Mid(option_string, 87, 1) <> "N")      'V9 Upgrades will be true
        opt.disable_sysmon.value = (Mid(option_string, 88, 1) = "Y")
        ' Binary display is stored as a number, so a missing position becomes 0.
        opt.binary_display.value = CInt(Val(Mid(option_string, 89, 1)))         'Field was not established in V9

        opt.as400_sys_naming_convention.value = (Mid(option_string, 90, 1) = "Y")
        opt.exclude_blob.value = (Mid(option_string, 91, 1) = "Y")
        opt.qualify_unqual_tabname.value = (Mid(option_string, 92, 1) <> "N")      'True for V9 Upgrades

        ' Large-object settings come from their own key, defaulting to "0YNN": show-blob off, blob
        ' on, clob and char off.
        connstr = Get_Setting(SETTINGS, "lobs", "0YNN", False, False)
        opt.blob_showblob.value = (Val(Mid(connstr, 1, 1)) <> 0)
        opt.blob_blob.value = (Mid(connstr, 2, 1) = "Y")
        opt.blob_clob.value = (Mid(connstr, 3, 1) = "Y")
        opt.blob_char.value = (Mid(connstr, 4, 1) = "Y")

        opt.audit_dir.value = Get_Setting("Audit", "dir", opt.defdir.value & "\audit", False, False)
        opt.audit_file.value = Get_Setting("Audit", "file", "aqt_audit_yyyymmdd.txt", False, False)
        ' CInt and CShort raise an error on non-numeric stored text. That jumps to the handler,
        ' skipping every later option and the final save.
        opt.audit_rows.value = CInt(Get_Setting("Audit", "rows", "50", False, False))
        opt.audit_Width.value = CShort(Get_Setting("Audit", "width", "1000", False, False))
        s = Get_Setting("Audit", "opts", "00000", False, False)
        opt.audit_on.value = (Mid(s, 1, 1) = "1")
        opt.audit_date.value = (Mid(s, 2, 1) = "1")
        opt.audit_results.value = (Mid(s, 3, 1) = "1")
        opt.audit_sels.value = (Mid(s, 4, 1) = "1")
        ' Showing results requires audit selects, so results is cleared whenever selects is off.
        If Not opt.audit_sels.value Then opt.audit_results.value = False       'Synch mutually exclusive options

        opt.db2explain_schema.value = Get_Setting("DBOptions", "exp390schema", "", False, False)
        opt.db2explain_queryno.value = CInt(Get_Setting("DBOptions", "exp390qno", "678", False, False))

        ' An absent SafeMode key turns safe mode on and records that the choice was not
        ' remembered. A stored value is kept and marked as remembered.
        connstr = Get_Setting(OPTIONS, "SafeMode", "", False, False)
        If connstr = "" Then
            opt.safemode.value = True
            opt.safemode_remembered.value = False
        Else
            opt.safemode.value = (connstr = "Y")
            opt.safemode_remembered.value = True
        End If

        opt.driverlist.value = Get_Setting(SETTINGS, "DriverList", "", True, True)
        ' Date formats are read before SaveOptions so they are saved together with the other
        ' options.
        set_options_from_v8_date()
        opt.SaveOptions()
        Exit Sub

        'Defaults will be used
ERROR_set_options_from_v8:
        ' Reached on any error above. Options set before the failure keep their new values, later
        ' ones keep their previous values, and nothing is saved.
        err_msg_simple("set_options", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Reads the general and Informix date and time formats as text, trims them, and converts each
    ''' with convert_dateformat or convert_timeformat. Missing keys default to AQT_YMD and
    ''' "HH:mm:ss".
    ''' </summary>
    Sub set_options_from_v8_date()

        Dim timetype As String
        timetype = Trim(Get_Setting(OPTIONS, "DateFormat", AQT_YMD, False, False))
        opt.date_format.value = convert_dateformat(timetype)
        timetype = Trim(Get_Setting(OPTIONS, "TimeFormat", "HH:mm:ss", False, False))
        opt.time_format.value = convert_timeformat(timetype)
        timetype = Trim(Get_Setting(OPTIONS, "DateFormatInformix", AQT_YMD, False, False))
        opt.date_format_informix.value = convert_dateformat(timetype)
        timetype = Trim(Get_Setting(OPTIONS, "TimeFormatInformix", "HH:mm:ss", False, False))
        opt.time_format_informix.value = convert_timeformat(timetype)

    End Sub

    ''' <summary>
    ''' Codes: C character, N numeric, D date, T time, S timestamp, B binary, Y bit. Any code not
    ''' listed, including the literal codes given here, falls to C unless named in a case.
    ''' </summary>
    Function col_type2(ByRef c As Short) As String

        '   Returns the generic column types (character, numeric, date, timestamp)
        Select Case c
            Case SQL_LONGVARCHAR, SQL_VARCHAR, _
                SQL_CHAR, SQL_WCHAR, SQL_WVARCHAR, _
                SQL_WLONGVARCHAR, -99, 13
                col_type2 = "C"
            Case SQL_NUMERIC, SQL_DECIMAL, SQL_FLOAT, SQL_REAL, _
                SQL_DOUBLE, SQL_BIGINT, SQL_INTEGER, SQL_SMALLINT, _
                SQL_TINYINT
                col_type2 = "N"
            Case SQL_DATE
                col_type2 = "D"
            Case SQL_TIME
                col_type2 = "T"
            Case SQL_TIMESTAMP
                col_type2 = "S"
            Case -98, SQL_LONGVARBINARY, SQL_VARBINARY, SQL_BINARY
                col_type2 = "B"
            Case SQL_BIT
                col_type2 = "Y"
            Case Else
                col_type2 = "C"
        End Select
    End Function

    ''' <summary>
    ''' Passes the type name through col_type_rev with True to get a type code, then classifies it
    ''' with the Short overload.
    ''' </summary>
    Function col_type2(ByRef dbg As AQTDBGroup, ByRef coltype As String) As String

        col_type2 = col_type2(col_type_rev(dbg, coltype, True))

    End Function
    Function col_type2_string(ByRef coltype As String) As String

        Dim typecompare, typecompare3 As String
        Dim is_int As Boolean
        typecompare = LCase(Left(coltype, 3))
        typecompare3 = LCase(Left(coltype, 6))
        ' A type counts as numeric when its first three letters are dec, num, cur or big, or when
        ' it contains numeric, decimal or int anywhere, ignoring case. A name starting with
        ' "interv" is excluded, because "interval" contains "int". So "smallint" and "bigint" give
        ' N.
        is_int = (typecompare = "dec" Or typecompare = "num" Or typecompare = "cur" Or typecompare = "big" _
            Or InStr(1, coltype, "numeric", CompareMethod.Text) > 0 _
            Or InStr(1, coltype, "decimal", CompareMethod.Text) > 0 _
            Or InStr(1, coltype, "int", CompareMethod.Text) > 0) And typecompare3 <> "interv"
        '      numeric(10, 10)
        If is_int Then
            col_type2_string = "N"      'Numeric
        ElseIf typecompare = "dat" Or typecompare3 = "timest" Then    'Treat year as of type "D"
            col_type2_string = "D"      'Date/Time
        ElseIf typecompare3 = "interv" Then                 'Informix Datatype only supported in regtype="X"
            ' Only names starting with "interv" reach this branch, since they were kept out of the
            ' numeric test above.
            col_type2_string = "I"      'Interval
        Else
            col_type2_string = "C"      'Character
        End If
    End Function

End Module
