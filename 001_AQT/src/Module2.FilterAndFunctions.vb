' Filters the rows of an Xceed grid against a typed search string, builds picker lists of SQL
' functions and constants for a column type, shows a floating helper message and keeps the
' recent-query history. do_filter_xg reads the prefix flags once and then calls do_filter_xg_one
' for every candidate cell; the one regex-validity flag is shared across all rows by reference.
' The function, menu and constant builders all use the same column-type matching rule over the
' database group's configured lists. build_constants_xg reuses build_constants_coll instead of
' repeating that rule.
Option Strict Off
Option Explicit On
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Module Module2
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    ''' <summary>
    ''' Prefixes are stripped in a fixed order, "-", ".", "*", "+", so "-.abc" sets two flags but
    ''' ".-abc" keeps "-" as text. The flags are passed to do_filter_xg_one positionally: "." fills
    ''' its findstart, "-" its findnot and "+" its endswith. So "-" inverts the match, "." needs it
    ''' at position 1 and "+" needs it at the end. A cellno of -1 tests every cell, otherwise cellno
    ''' and then cellno2 are tried.
    ''' </summary>
    Public Sub do_filter_xg(ByVal sstring As String, ByRef xg As Xceed.Grid.GridControl, ByRef s As ToolStripStatusLabel, Optional ByRef cellno As Short = 0, Optional ByRef dispcount As Integer = 0, Optional objname As String = "object", Optional cellno2 As Short = -1)

        Dim is_start As Boolean = False
        Dim is_not As Boolean = False
        Dim is_end As Boolean = False
        Dim is_regex As Boolean

        Dim c As Xceed.Grid.Cell
        Dim filtcoll As Collection

        Dim numvis As Long = 0

        is_end = False
        numvis = 0

        Dim fstring As String
        Dim recno As Long

        Dim isvalidregex As Boolean = True

        Dim stest As String

        ' The search box's placeholder text counts as no filter; every non-regex value then
        ' matches.
        If sstring = "Filter objects" Then sstring = ""

        filtcoll = New Collection
        Try
            fstring = sstring
            If Microsoft.VisualBasic.Left(fstring, 1) = "-" Then
                is_start = True
                fstring = Mid(fstring, 2)
            End If
            If Microsoft.VisualBasic.Left(fstring, 1) = "." Then
                fstring = Mid(fstring, 2)
                is_end = True
            End If
            If fstring.StartsWith("*") Then
                is_regex = True
                fstring = Mid(fstring, 2)
            End If
            If fstring.StartsWith("+") Then
                is_not = True
                fstring = Mid(fstring, 2)
            End If
            If s IsNot Nothing Then
                s.Text = "Applying filter..."
            End If
            DoEvents()
            Cursor.Current = Cursors.WaitCursor
            recno = 0
            ' If an exception stops this loop, it is reported and rows not yet reached keep their
            ' previous visibility.
            For Each r As Xceed.Grid.DataRow In xg.DataRows
                recno = recno + 1
                Dim res As Boolean = False
                If cellno = -1 Then
                    For Each c In r.Cells
                        res = do_filter_xg_one(c.Value, fstring, is_end, is_start, is_not, is_regex, isvalidregex)
                        ' With all cells searched, one matching cell is enough to show the row.
                        If res Then Exit For
                    Next c
                Else
                    stest = Trim(r.Cells(cellno).Value)
                    res = do_filter_xg_one(stest, fstring, is_end, is_start, is_not, is_regex, isvalidregex)
                    If cellno2 <> -1 Then
                        ' The second column is only checked when the first did not match, giving
                        ' an OR across the two columns.
                        If Not res Then
                            stest = Trim(r.Cells(cellno2).Value)
                            res = do_filter_xg_one(stest, fstring, is_end, is_start, is_not, is_regex, isvalidregex)
                        End If
                    End If
                End If

                If res Then
                    numvis = numvis + 1
                End If
                ' numvis has already been counted, so these rows do not add to the count. For
                ' example, a non-matching row 2000 stays visible for the rest of the loop and is
                ' hidden in the pass below.
                If recno Mod 1000 = 0 And Not res Then
                    res = True
                    filtcoll.Add(r)
                End If
                r.Visible = res
            Next r
        Catch exp As Exception
            err_msg_simple("do_filter", exp, "")
        End Try
        Try
            For Each r As Xceed.Grid.DataRow In filtcoll
                r.Visible = False
            Next r
            xg.Visible = True
            Cursor.Current = Cursors.Default
            ' dispcount is ByRef, so the caller gets the number of matching rows.
            dispcount = numvis
            If s IsNot Nothing Then
                s.Text = format_word(objname, xg.DataRows.Count, False) & " displayed"
                If Len(sstring) > 0 Then
                    s.Text = format_word(objname, numvis, False) & " (" & CStr(dispcount) & " displayed)"
                    ' When a filter is present, the label ends up as the total row count followed
                    ' by the matching count, e.g. "500 objects (37 displayed)".
                    s.Text = format_word(objname, xg.DataRows.Count, False) & " (" & CStr(numvis) & " displayed)"
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' AQTInstr gives the match position, with 1 meaning the value starts with the pattern and 0
    ''' meaning no match. findnot is applied last, so it inverts the regex, start and end cases
    ''' alike.
    ''' </summary>
    Public Function do_filter_xg_one(ByVal val1 As String, ByVal fstring As String, ByVal findstart As Boolean, ByVal findnot As Boolean, ByVal endswith As Boolean, ByVal is_regex As Boolean, ByRef is_valid_regex As Boolean) As Boolean
        Dim i As Integer
        Dim res As Boolean

        If is_regex Then
            res = True
            ' Once a pattern throws, is_valid_regex goes False through the caller's shared
            ' variable. From then on every row counts as a match without the pattern being tried
            ' again, or as a non-match if inverted.
            If is_valid_regex Then
                Try
                    ' A Nothing cell value is tested as an empty string.
                    res = System.Text.RegularExpressions.Regex.IsMatch(If(val1, ""), fstring, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Catch exp As Exception
                    is_valid_regex = False
                End Try
            End If
        Else
            i = AQTInstr(val1, fstring)
            If findstart Then
                res = (i = 1)
            ElseIf endswith Then
                ' The pattern must be found at the start of the value's last characters, as many
                ' as the pattern has.
                res = i > 0 And AQTInstr(Microsoft.VisualBasic.Right(val1, Microsoft.VisualBasic.Len(fstring)), fstring) = 1
            Else
                res = i > 0
            End If
        End If
        If findnot Then
            res = Not res
        End If
        do_filter_xg_one = res
    End Function
    ''' <summary>
    ''' A simpler form of the grid filter for one value: only "-" (invert) and "." (match at start)
    ''' are recognised, with no regex or ends-with option.
    ''' </summary>
    Public Function matches_filter(ByVal filter As String, ByVal inval As String) As Boolean
        Dim is_start As Boolean
        Dim is_end As Boolean
        Dim i As Long
        Dim b As Boolean
        Try
            If filter = "Filter objects" Then filter = ""

            ' An empty or Nothing filter, or the placeholder text, accepts every value.
            If filter Is Nothing Or filter = "" Then
                matches_filter = True
            Else
                is_start = False
                is_end = False

                If Microsoft.VisualBasic.Left(filter, 1) = "-" Then
                    is_start = True
                    filter = Mid(filter, 2)
                End If
                If Microsoft.VisualBasic.Left(filter, 1) = "." Then
                    filter = Mid(filter, 2)
                    is_end = True
                End If
                i = AQTInstr(inval, filter)
                If is_end Then
                    b = (i = 1)
                Else
                    b = (i > 0)
                End If
                If is_start Then
                    b = Not b
                End If
                matches_filter = b
            End If
        Catch exp As Exception
            ' On an exception the function returns the Boolean default, False, so the value is
            ' treated as not matching.
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Reads a named value from a per-subsystem key under a fixed HKEY_LOCAL_MACHINE\SOFTWARE path.
    ''' Registry.GetValue returns Nothing if the key does not exist, and the Nothing default if the
    ''' value name is missing.
    ''' </summary>
    Public Function Get_Setting_reg(ByRef sys2 As String, ByRef key As String) As String
        Dim dkey As String
        dkey = "HKEY_LOCAL_MACHINE\SOFTWARE\Zalvitra\AQT\" & sys2
        Get_Setting_reg = My.Computer.Registry.GetValue(dkey, key, Nothing)
    End Function
    ''' <summary>
    ''' With bgy set, only aggregate choices are listed. Otherwise the group's configured functions
    ''' whose column type matches are listed, and initval is selected when it is non-empty.
    ''' </summary>
    Public Sub build_func_listbox(ByRef db As AQTDatabase, ByRef cmbfunc As ListBox, ByRef ctype_Renamed As String, ByRef bgy As Boolean, ByRef initval As String)
        Dim c As AQTCfgFunc
        Dim g As AQTDBGroup
        g = db.db_group
        cmbfunc.Items.Clear()
        If bgy Then
            Dim islen1 As Boolean
            ' The column type is classed by formatting the literal "0": sum and avg are offered
            ' only when the result stays one character long. min, max and count(*) are always
            ' offered.
            islen1 = Len(format_literal_string(db, "0", ctype_Renamed, False, False, False)) = 1
            If islen1 Then
                cmbfunc.Items.Add("sum(:)")
            End If
            cmbfunc.Items.Add("min(:)")
            cmbfunc.Items.Add("max(:)")
            If islen1 Then
                cmbfunc.Items.Add("avg(:)")
            End If
            cmbfunc.Items.Add("count(*)")
        Else
            For Each c In g.funcs
                ' An exactmatch entry needs a case-insensitive equal type name. Any other entry
                ' matches when its coltype occurs within the upper-cased column type, so such
                ' coltype values need to be upper case to match.
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    cmbfunc.Items.Add(c.text)
                End If
            Next c
            If Len(initval) = 0 Then
            Else
                cmbfunc.Text = initval
            End If
        End If
    End Sub
    ''' <summary>
    ''' doboth lists the aggregates and then the type-matched functions in one list. Without doboth,
    ''' a bgy call returns after the aggregates and does not apply initval.
    ''' </summary>
    Public Sub build_func_combobox(ByRef db As AQTDatabase, ByRef cmbfunc As ComboBox, ByRef ctype_Renamed As String, ByRef bgy As Boolean, ByRef initval As String, Optional ByVal doboth As Boolean = False)
        Dim c As AQTCfgFunc
        Dim g As AQTDBGroup
        g = db.db_group
        cmbfunc.Items.Clear()
        If bgy Or doboth Then
            Dim islen1 As Boolean
            islen1 = Len(format_literal_string(db, "0", ctype_Renamed, False, False, False)) = 1
            If islen1 Then
                cmbfunc.Items.Add("sum(:)")
            End If
            cmbfunc.Items.Add("min(:)")
            cmbfunc.Items.Add("max(:)")
            If islen1 Then
                cmbfunc.Items.Add("avg(:)")
            End If
            cmbfunc.Items.Add("count(*)")
            If Not doboth Then Exit Sub
        End If
        For Each c In g.funcs
            If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                cmbfunc.Items.Add(c.text)
            End If
        Next c
        If Len(initval) = 0 Then
        Else
            cmbfunc.Text = initval
        End If
    End Sub
    ''' <summary>
    ''' Builds the same choices as a context menu, with no initial selection.
    ''' </summary>
    Public Sub build_func_menu(ByRef db As AQTDatabase, ByRef mn As ContextMenuStrip, ByRef ctype_Renamed As String, Optional ByRef bgy As Boolean = False)
        Dim c As AQTCfgFunc
        Dim g As AQTDBGroup
        g = db.db_group
        mn.Items.Clear()
        If bgy Then
            Dim islen1 As Boolean
            islen1 = Len(format_literal_string(db, "0", ctype_Renamed, False, False, False)) = 1
            If islen1 Then
                mn.Items.Add("sum(:)")
            End If
            mn.Items.Add("min(:)")
            mn.Items.Add("max(:)")
            If islen1 Then
                mn.Items.Add("avg(:)")
            End If
            mn.Items.Add("count(*)")
        Else
            For Each c In g.funcs
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    mn.Items.Add(c.text)
                End If
            Next c
        End If
    End Sub
    Public Sub build_func_xg(ByRef db As AQTDatabase, ByRef comb As Xceed.Editors.WinComboBox, ByRef ctype_Renamed As String, ByRef bgy As Boolean, ByRef initval As String, Optional addCount As Boolean = True)
        Dim c As AQTCfgFunc
        Dim g As AQTDBGroup
        ' Any error here, such as a missing group, is skipped, so the combo may be left empty or
        ' partly filled.
        On Error Resume Next
        g = db.db_group
        comb.Items.Clear()
        If bgy Then
            Dim islen1 As Boolean
            islen1 = Len(format_literal_string(db, "0", ctype_Renamed, False, False, False)) = 1
            If islen1 Then comb.Items.Add("sum(:)")
            comb.Items.Add("min(:)")
            comb.Items.Add("max(:)")
            If islen1 Then comb.Items.Add("avg(:)")
            ' addCount lets the caller leave count(*) out of the aggregate choices.
            If addCount Then comb.Items.Add("count(*)")
        Else
            For Each c In g.funcs
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    comb.Items.Add(c.text)
                End If
            Next c
        End If
    End Sub

    ''' <summary>
    ''' For a grouped query the only constant offered is count(*). Otherwise NULL comes first,
    ''' followed by the group's constants matching the column type under the same rule as the
    ''' functions.
    ''' </summary>
    Public Sub build_constants_combobox(ByRef db As AQTDatabase, ByRef cmbfunc As ComboBox, ByRef ctype_Renamed As String, ByRef groupquery As Boolean)
        Dim c As AQTCfgConst
        Dim g As AQTDBGroup
        g = db.db_group
        cmbfunc.Items.Clear()
        If groupquery Then
            cmbfunc.Items.Add("count(*)")
        Else
            cmbfunc.Items.Add("NULL")
            For Each c In g.consts
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    cmbfunc.Items.Add(c.text)
                End If
            Next c
        End If
    End Sub
    Public Sub build_constants_listbox(ByRef db As AQTDatabase, ByRef cmbfunc As ListBox, ByRef ctype_Renamed As String, ByRef groupquery As Boolean)
        Dim c As AQTCfgConst
        Dim g As AQTDBGroup
        g = db.db_group
        cmbfunc.Items.Clear()
        If groupquery Then
            cmbfunc.Items.Add("count(*)")
        Else
            cmbfunc.Items.Add("NULL")
            For Each c In g.consts
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    cmbfunc.Items.Add(c.text)
                End If
            Next c
        End If
    End Sub
    Public Sub build_constants_xg(ByRef db As AQTDatabase, ByRef cbe As Xceed.Editors.WinComboBox, ByRef ctype_Renamed As String, ByRef groupquery As Boolean)
        Dim c As String
        Dim col As Collection
        col = build_constants_coll(db, ctype_Renamed, groupquery)
        cbe.Items.Clear()
        For Each c In col
            cbe.Items.Add(c)
        Next c
    End Sub
    ''' <summary>
    ''' Returns the constant choices as strings in display order, so any control can be filled from
    ''' it.
    ''' </summary>
    Public Function build_constants_coll(ByRef db As AQTDatabase, ByRef ctype_Renamed As String, ByRef groupquery As Boolean) As Collection
        Dim c As AQTCfgConst
        Dim g As AQTDBGroup
        Dim col As Collection
        g = db.db_group
        col = New Collection
        If groupquery Then
            col.Add("count(*)")
        Else
            col.Add("NULL")
            For Each c In g.consts
                If (c.exactmatch And StrComp(c.coltype, ctype_Renamed, vbTextCompare) = 0) Or (Not c.exactmatch And InStr(UCase(ctype_Renamed), c.coltype) > 0) Then
                    col.Add(c.text)
                End If
            Next c
        End If
        build_constants_coll = col
    End Function
    ''' <summary>
    ''' Does nothing unless showhelper is set, and blank text hides the tip. The tip is placed only
    ''' when its Left is not positive, so once placed it keeps its position. Its size comes from w
    ''' and nl in twips: w=20 and nl=1 give 2000 by 700 twips.
    ''' </summary>
    Public Sub do_screen_msg(ByRef txt As String, ByRef fgui As dbagui, Optional ByRef w As Short = 20, Optional ByRef nl As Short = 1, Optional ByRef msgid As String = "")
        If Not showhelper Then Exit Sub
        If Len(Trim(txt)) = 0 Then
            dbattip.Hide()
        Else
            dbattip.Visible = True
            If PixelsToTwipsX(dbattip.Left) <= 0 Then
                dbattip.Top = TwipsToPixelsY(Math.Abs(PixelsToTwipsY(fgui.Top) + PixelsToTwipsY(fgui.Height) - 1000) / 2)
                dbattip.Left = TwipsToPixelsX(PixelsToTwipsX(fgui.Left) + PixelsToTwipsX(fgui.Width) / 2)
            End If
            dbattip.lblmsg.Text = txt
            dbattip.Width = TwipsToPixelsX(w * 100)
            dbattip.Height = TwipsToPixelsY(500 + nl * 200)
            dbattip.BringToFront()
            old_screen_msgid = msgid
        End If
    End Sub
    ''' <summary>
    ''' Keeps savequerys as a most-recent-first list without duplicates, capped at
    ''' opt.SQLNumRecentEntries. An empty query is ignored.
    ''' </summary>
    Public Sub query_history(ByRef f As String)
        Dim i As Short
        Dim maxitems As Integer
        Dim c As Short
        If Len(f) = 0 Then Exit Sub
        ' Scanning from the end lets items be removed without skipping the one that moves into a
        ' freed index.
        For i = savequerys.Count To 1 Step -1
            If savequerys(i) = f Then
                savequerys.Remove(i)
            End If
        Next i
        ' Adding before index 1 fails on an empty Collection, so the first entry is added plainly.
        If savequerys.Count = 0 Then savequerys.Add(f) Else savequerys.Add(f, , 1)
        ' Example: 12 entries with a limit of 10 removes the last 2. A zero or negative excess
        ' removes nothing.
        maxitems = savequerys.Count - opt.SQLNumRecentEntries.value
        For i = 1 To maxitems
            savequerys.Remove(savequerys.Count)
        Next i
    End Sub
End Module
