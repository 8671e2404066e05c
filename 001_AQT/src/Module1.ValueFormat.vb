' Fills data-source and driver pickers from dbenv, shows cached column metadata in an Xceed grid,
' and turns raw column values into display strings. After listing sources, GetDataSources also
' derives three registration start keys from the stored names and hashes, using the last listed
' source name as a fallback. For byte values, format_blob decides between text and hex and hands
' hex output to format_binary. format_value formats either by a numeric type code or by a
' one-letter column type. Several parameters are ByRef, so length caps applied here change the
' caller's variables.
#Region "Imports"
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Xceed.Grid
Imports aqtdbinterface
#End Region

Partial Module Module1

    ''' <summary>
    ''' Any of the three controls may be Nothing and is then skipped. The type combo collects every
    ''' distinct description, but the list view and WinComboBox only get sources that pass the
    ''' DriverList filter. Any error jumps to err_msg_simple and skips the rest, including the key
    ''' computation.
    ''' </summary>
    Public Sub GetDataSources(ByRef lvw As ListView, ByRef cmbtype As System.Windows.Forms.ComboBox, Optional ByVal wincombo As Xceed.Editors.WinComboBox = Nothing)
        'try to account for:  driver doesn't exist
        On Error GoTo ErrorHandler
        Dim source As aqtdb_DataSource
        Dim srclist As Collection
        Dim name As String = ""
        Dim desc As String
        Dim driver As String = ""
        Dim i As Short = 0
        Dim j As Short = 0
        Dim s As String = ""
        Dim key As String = ""
        If Not cmbtype Is Nothing Then
            cmbtype.Items.Clear()
            cmbtype.Items.Add("(all)")
        End If
        'get any defined data sources
        s = Get_Setting(SETTINGS, "DriverList", "", True, True)
        If Not lvw Is Nothing Then
            lvw.Items.Clear()
        End If
        If Not wincombo Is Nothing Then
            wincombo.Items.Clear()
        End If
        srclist = dbenv.GetDataSources
        ' The loop runs over the sorted result, so i numbers sources by their sorted position.
        srclist = collection_sort2(srclist, True)
        For Each source In srclist
            i = i + 1
            name = source.DataSourceName
            desc = source.DataSourceDesc
            ' Any name starting with AQTDEMO, in any case, hides the menu item, and nothing here
            ' shows it again.
            If UCase(Left(name, 7)) = "AQTDEMO" Then dbasign.mennewt.Visible = False
            If Not cmbtype Is Nothing Then
                ' This is a linear search of the combo. Jumping to TypeListed skips the Add, so
                ' each description is listed once.
                For j = 0 To cmbtype.Items.Count - 1
                    If GetItemString(cmbtype, j) = desc Then
                        GoTo TypeListed
                    End If
                Next j
                cmbtype.Items.Add(desc)
            End If
TypeListed:
            If s <> "" Then
                ' The match is case-insensitive and needs the description followed by ";". For
                ' example, the setting "Foo;Bar;" keeps "bar". A substring also matches, so "ar"
                ' would pass as well. An empty setting keeps every source.
                If InStr(1, s, desc + ";", CompareMethod.Text) = 0 Then
                    GoTo NextSource
                End If
            End If
            If Not lvw Is Nothing Then
                Dim li As ListViewItem
                li = lvw.Items.Add(name)
                ' Str gives positive numbers a leading space, so the third source gets the tag "
                ' 3".
                li.Tag = Str(i)
                li.ImageKey = get_image_for_driver(desc)
                li.SubItems.Add(desc)
                li = Nothing
            End If
            If Not wincombo Is Nothing Then
                wincombo.Items.Add(name)
            End If
NextSource:
        Next source
        'select the first one, so that the "Custom Install" button gets enabled
        If Not lvw Is Nothing Then
            If lvw.Items.Count > 0 Then
                lvw.Items(0).Selected = True
            End If
        End If

        'we'll need to go through all possible combos of registration for use with
        '  the LIMIT setting
        'first version - without counting the type
        key = Trim(UCase$(Replace(regname, " ", "")))
        ' If the cleaned name has fewer than 5 characters or has expired, key falls back to name,
        ' which now holds the last source listed, or "" when there are none.
        If Len(key) < 5 Or regname_expired Then
            key = name
        End If
        key = key & UCase$(reghash)
        ' A long key keeps its rightmost SQL_ACCESSIBLE_PROCEDURES characters, and a short one is
        ' repeated four times. If it is still too short, the check below leaves the start key at
        ' 0.
        If Len(key) > SQL_ACCESSIBLE_PROCEDURES Then
            key = Right$(key, SQL_ACCESSIBLE_PROCEDURES)
        Else
            key = key & key & key & key
        End If
        regstartkey = 0
        If Len(key) >= SQL_ACCESSIBLE_PROCEDURES Then
            For i = 1 To SQL_ACCESSIBLE_PROCEDURES
                ' This is a position-weighted sum of character codes. For example, a key starting
                ' "AB" contributes 65*1 + 66*2 = 197 from its first two characters.
                regstartkey = regstartkey + Asc(Mid$(key, i, 1)) * i
            Next
        End If
        'second version - counting unlimited rows
        key = Trim(UCase$(Replace(regnameU, " ", "")))
        ' The steps are the same as for regstartkey but use the U name, expiry flag and hash.
        If Len(key) < 5 Or regnameU_expired Then
            key = name
        End If
        key = key & UCase$(reghashU)
        If Len(key) > SQL_ACCESSIBLE_PROCEDURES Then
            key = Right$(key, SQL_ACCESSIBLE_PROCEDURES)
        Else
            key = key & key & key & key
        End If
        regstartkeyU = 0
        If Len(key) >= SQL_ACCESSIBLE_PROCEDURES Then
            For i = 1 To SQL_ACCESSIBLE_PROCEDURES
                regstartkeyU = regstartkeyU + Asc(Mid$(key, i, 1)) * i
            Next
        End If
        'third version - including VB Script
        key = Trim(UCase$(Replace(regnameV, " ", "")))
        ' The same steps again, using the V name, expiry flag and hash.
        If Len(key) < 5 Or regnameV_expired Then
            key = name
        End If
        key = key & UCase$(reghashV)
        If Len(key) > SQL_ACCESSIBLE_PROCEDURES Then
            key = Right$(key, SQL_ACCESSIBLE_PROCEDURES)
        Else
            key = key & key & key & key
        End If
        regstartkeyV = 0
        If Len(key) >= SQL_ACCESSIBLE_PROCEDURES Then
            For i = 1 To SQL_ACCESSIBLE_PROCEDURES
                regstartkeyV = regstartkeyV + Asc(Mid$(key, i, 1)) * i
            Next
        End If

        ' Exiting here keeps the error handler from running after a successful pass.
        Exit Sub
ErrorHandler:
        err_msg_simple("GetDataSources", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Shows one message box for each driver whose name equals drivername. NUL characters in the
    ''' description become line breaks. There is no error handler.
    ''' </summary>
    Public Sub GetDrivers(ByRef drivername As String)
        Dim driver As aqtdb_Driver
        Dim drivers As Collection

        drivers = dbenv.GetDrivers
        For Each driver In drivers
            If drivername = driver.DriverName Then
                MsgBox(driver.DriverName & vbCrLf & _
                    Replace(driver.DriverDesc, Chr(0), vbCrLf))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first driver whose name contains file_ext, or "" if none matches or an error
    ''' occurs. An empty file_ext makes InStr return 1, so the first driver is chosen.
    ''' </summary>
    Function Get_Driver_Name_for_File(ByRef file_ext As String) As String
        On Error GoTo ErrorHandler
        Dim driver As aqtdb_Driver
        Dim drivers As Collection
        Dim s As String = ""

        drivers = dbenv.GetDrivers
        For Each driver In drivers
            If InStr(driver.DriverName, file_ext) > 0 Then Return driver.DriverName
        Next
        Return s
ErrorHandler:
        Return s
    End Function

    ''' <summary>
    ''' Reads the column list already cached in tabinfo(slotno) and returns the caption text. When
    ''' the list is empty, existing grid rows are left in place and only the grid is resized.
    ''' Columns 5 to 7 are filled only if the grid has them. On error the message is shown, the grid
    ''' is made visible and the caption is still returned.
    ''' </summary>
    Function disp_column_info_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef slotno As Short, ByRef creator As String, ByRef Tname As String) As String
        'retrieve column information for this table, and display
        On Error GoTo ErrorHandler
        Dim cinfo As column_type
        Dim retstr As String

        If dbug Then mod_trace("disp_column_info", get_dbname(db), creator, Tname, CStr(slotno), "", "", "", "")
        grid_resize_rows_xg(xg, db)
        retstr = "Column list for " & get_tabname(db, creator, Tname, False, "", False, False, "")

        If tabinfo(slotno).cols.Count = 0 Then
            resize_grid_xg(xg, 1.4)
            Cursor.Current = Cursors.Default
            Return retstr
        End If

        Cursor.Current = Cursors.WaitCursor

        xg.DataRows.Clear()
        xg.Columns(3).NullText = ""
        Dim gridrow As DataRow
        For Each cinfo In tabinfo(slotno).cols
            gridrow = xg.DataRows.AddNew
            gridrow.Cells(0).Value = cinfo.Name
            gridrow.Cells(1).Value = cinfo.type
            gridrow.Cells(2).Value = CDec(cinfo.len_Renamed)
            ' A zero scale is stored as Nothing, and with NullText set to "" above, the cell shows
            ' blank instead of 0.
            gridrow.Cells(3).Value = IIf(cinfo.dscale = 0, Nothing, CDec(cinfo.dscale))
            gridrow.Cells(4).Value = cinfo.nulls
            If xg.Columns.Count > 5 Then gridrow.Cells(5).Value = cinfo.Desc
            If xg.Columns.Count > 6 Then gridrow.Cells(6).Value = cinfo.default_Renamed
            If xg.Columns.Count > 7 Then gridrow.Cells(7).Value = cinfo.autoval
            ' EndEdit commits each new row before the next AddNew.
            gridrow.EndEdit()
            gridrow = Nothing
        Next
        resize_grid_xg(xg, 1.2)

        Cursor.Current = Cursors.Default
        Return retstr
ErrorHandler:
        err_msg_simple("disp_column_info", Err.Description, "")
        xg.Visible = True
        Return retstr
    End Function

    ''' <summary>
    ''' With binflag 0 the whole array is decoded as UTF-16 and lngth is ignored. A binflag of 1
    ''' forces hex. Any other value gives text only if every byte read is between 8 and 126.
    ''' Examples: bytes 41 42 with binflag 2 give "AB", optionally delimited, while bytes 41 00 give
    ''' binstart &amp; "4100" &amp; binend.
    ''' </summary>
    Public Function format_binary(ByRef val_Renamed As Byte(), ByRef lngth As Integer, ByRef binflag As Short, ByRef chardelim As Boolean) As String
        On Error Resume Next

        Dim retval As String
        Dim valstr As String
        Dim n As Integer
        Dim cval As Short
        Dim onestr As String = System.Text.Encoding.Unicode.GetString(val_Renamed)
        Dim asciiflag As String
        Dim retstr As String = binstart
        Dim realstr As String = ""

        If binflag = 1 Then
            asciiflag = "N"
        Else
            asciiflag = "Y"
        End If

        ' Because lngth is ByRef, this cap also changes the caller's variable.
        If lngth > opt.maxcol.value Then lngth = opt.maxcol.value

        If binflag = 0 Then
            onestr = System.Text.Encoding.Unicode.GetString(val_Renamed)
            Return onestr
        End If

        For n = 1 To lngth
            If n <= lngth Then
                cval = val_Renamed(n - 1)
                If cval < 16 Then
                    ' Pads single-digit hex, so byte 0 becomes "00" and 10 becomes "0A".
                    retstr = retstr & "0" & Hex(cval)
                Else
                    retstr = retstr & Hex(cval)
                End If
                realstr = realstr & Chr(cval)
                'don't use non-displayable ASCII chars in string display
                If (cval < 8 Or cval > 126) And binflag <> 0 Then
                    asciiflag = "N"
                    ' The For limit was fixed when the loop started, but the n <= lngth test uses
                    ' the new value. Hex output therefore stops after EVALROWS bytes, and the
                    ' caller's lngth is changed too.
                    lngth = EVALROWS
                End If
            Else
                Exit For
            End If
        Next n
        'give them a way of formatting binary strings without the delimiters
        If asciiflag = "Y" Then
            If chardelim Then
                retval = export_options.stringdelimval & realstr & export_options.stringdelimval
            Else
                retval = realstr
            End If
        Else
            retval = retstr & binend
        End If
        Return retval
    End Function

    ''' <summary>
    ''' When load_format is True, every check is skipped and the bytes are decoded straight to text.
    ''' Otherwise, EBCDIC data found by is_ebcdic is translated and right-trimmed. Next, binflag 0
    ''' forces text and binflag 1 forces hex. Any other flag samples at most
    ''' SQL_ACCESSIBLE_PROCEDURES bytes. A zero lngth skips the sample and yields text.
    ''' </summary>
    Public Function format_blob(ByRef val_Renamed() As Byte, ByRef lngth As Integer, ByRef binflag As Short, ByRef chardelim As Boolean, Optional ByRef load_format As Boolean = False, Optional ByRef convert_to_ebcdic As Boolean = False, Optional ByRef rtrim_vals As Boolean = False) As String
        'this function will look at passed blob to see if
        'the character fields can be returned as a chars instead of hex
        'we will look at the first SQL_ACCESSIBLE_PROCEDURES characters, and
        'base our decision on those
        On Error Resume Next
        Dim n As Integer
        Dim lngth2 As Short
        Dim cval As Short
        Dim retval As String

        If load_format = True Then
            'just want to get the string, not the formatting
        Else
            If convert_to_ebcdic Then
                If is_ebcdic(val_Renamed, lngth) Then
                    Dim ebcdic_string As String = CodeNet.UnicodeToString(val_Renamed, lngth)
                    retval = Translate_EBCDIC_Ascii(ebcdic_string, True)
                    retval = RTrim(retval)
                    Return retval
                End If
            End If
            If binflag = 0 Then
                GoTo L0
            ElseIf binflag = 1 Then
                GoTo L1
            End If
            'see if the values in the first bytes are proper ascii chars
            If lngth < SQL_ACCESSIBLE_PROCEDURES Then
                lngth2 = lngth
            Else
                lngth2 = SQL_ACCESSIBLE_PROCEDURES
            End If
            'we only need to check the first SQL_ACCESSIBLE_PROCEDURES chars
            For n = 1 To lngth2
                cval = val_Renamed(n - 1)
                ' Single zero bytes are allowed, but two zeros in a row send the value to hex. The
                ' n < lngth2 guard keeps the look-ahead inside the sampled range.
                If cval = 0 And n < lngth2 Then
                    If val_Renamed(n) = 0 Then GoTo L1
                End If
                If (cval < 8 Or cval > 126) And cval <> 0 Then
                    GoTo L1
                End If
            Next n
        End If
L0:
        ' Reached either by binflag 0, by load_format, or by a sample with no disqualifying bytes.
        Return CodeNet.UnicodeToString(val_Renamed, lngth)

L1:
        ' Receives the possibly reduced lngth and the original binflag, so format_binary rescans
        ' the full length itself.
        Return format_binary(val_Renamed, lngth, binflag, chardelim)

    End Function

    ''' <summary>
    ''' Type codes 1, -1 and 12 are truncated to maxcollen and can be right-trimmed and wrapped in
    ''' the export delimiter. For -1 and 12, when both showlen settings are on, a length prefix is
    ''' used instead. For example, vallen 5, "hello" and maxcollen 3 give "(5)hel".
    ''' </summary>
    Public Function format_value(ByVal db As AQTDatabase, ByRef inval As String, ByRef valtype As Short, ByRef vallen As Integer, ByVal showlenflag As Boolean, ByVal binflag As Short, ByVal chardelim As Boolean, ByRef maxcollen As Integer, Optional ByRef right_trim As Boolean = True) As String
        'format return value 
        Dim retval As String
        Dim tmpstr As String
        ' In VB an empty string equals Nothing, so "" returns "" before the vallen check.
        If inval = Nothing Then
            retval = ""
            Return retval
        End If
        ' A negative length marks NULL and returns the database's configured null text.
        If vallen < 0 Then
            retval = opt.null_display(db)
            Return retval
        End If
        Select Case valtype
            Case 1
                tmpstr = Left$(inval, maxcollen)

                If chardelim Then
                    If right_trim Then
                        tmpstr = RTrim(tmpstr)
                    End If
                    retval = export_options.stringdelimval & tmpstr & export_options.stringdelimval
                Else
                    retval = tmpstr
                End If
            Case -1, 12
                If opt.showlen(db) And showlenflag Then
                    retval = "(" & vallen & ")" & Left$(inval, maxcollen)
                Else
                    tmpstr = Left$(inval, maxcollen)

                    If chardelim Then
                        If right_trim Then
                            tmpstr = RTrim(tmpstr)
                        End If
                        retval = export_options.stringdelimval & tmpstr & export_options.stringdelimval
                    Else
                        retval = tmpstr
                    End If
                End If
            Case -6, -5, 2, 3, 4, 5, 6, 7, 8
                'their own display format implies quotes where necessary
                retval = Microsoft.VisualBasic.Compatibility.VB6.Format(inval)
            Case -4, -3, -2
                retval = inval
            Case -7
                ' The string is compared with numbers, so "0" and "1" map to False and True, and
                ' other values pass through unchanged.
                Select Case inval
                    Case 0
                        retval = "False"
                    Case 1
                        retval = "True"
                    Case Else
                        retval = inval
                End Select
            Case Else
                retval = Left$(inval, maxcollen)
        End Select
        Return retval

    End Function


    ''' <summary>
    ''' D, T and S values must convert to DateTime and are formatted with the configured date and
    ''' time patterns, with S joining both with a space. Other codes use ToString, and Nothing
    ''' returns Nothing.
    ''' </summary>
    Public Function format_value(ByVal inval As Object, ByVal coltype As String) As String
        'format return value for later display as HTML text
        Dim d As String
        Dim dt As DateTime
        If inval Is Nothing Then Return Nothing


        d = inval.ToString
        Select Case coltype
            Case "D"   'DATE
                dt = inval
                d = dt.ToString(opt.date_format.value)
            Case "T"   'TIME
                dt = inval
                d = dt.ToString(opt.time_format.value)
            Case "S"   'STAMP
                dt = inval
                d = dt.ToString(opt.date_format.value) & " " & dt.ToString(opt.time_format.value)
            Case Else
        End Select
        Return d
    End Function


    'this function builds a combobox to allow the user to specify a specific 
    'tab from the current database
    'it returns the index of the currently active tab, and sets the tab info
    Public Function build_tab_combobox(ByRef cmb As System.Windows.Forms.ComboBox, ByRef tabs As Collection, Optional ByRef set_tab As QTab = Nothing, Optional ByRef exclude_tab As QTab = Nothing) As Short
        ' Items are labelled with the tab name, a space and Correl, and exclude_tab is left out.
        ' The return value is set_tab's 1-based position among the added items, or 0. For example,
        ' with tabs A, B, C, excluding B and setting C, it returns 2.
        On Error GoTo ErrorHandler
        Dim onetab As QTab
        Dim comboitem As ListItemObj
        Dim retval As Short = 0
        Dim set_index As Short = -1

        cmb.Items.Clear()
        For Each onetab In tabs
            If Not Equals(onetab, exclude_tab) Then
                comboitem = New ListItemObj(onetab.TabName & " " & onetab.Correl, onetab)
                cmb.Items.Add(comboitem)
                If Equals(onetab, set_tab) Then
                    'already have the token for this one
                    set_index = cmb.Items.Count - 1
                End If
            End If
        Next

        If set_index >= 0 And cmb.Items.Count > set_index Then
            cmb.SelectedIndex = set_index
            retval = set_index + 1
        End If

        Return retval
ErrorHandler:
        MsgBox("Error at build_tab_combo: " & Err.Description)
        Return retval
    End Function

    ''' <summary>
    ''' Codes 9 and 10 give 8, and 11 gives 16. For -2 the result is twice the length plus 3, so 10
    ''' gives 23. All other codes return valen unchanged.
    ''' </summary>
    Public Function calc_len(ByRef valen As Integer, ByRef valtype As Short) As Integer
        Select Case valtype
            Case 1
                Return valen
            Case 9
                Return 8
            Case 10
                Return 8
            Case 11
                Return 16
            Case -2
                Return valen * 2 + 3
            Case Else
                Return valen
        End Select
    End Function

End Module
