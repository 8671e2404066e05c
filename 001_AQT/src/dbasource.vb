' Generates text for a list of tables or columns by filling a template the user edits in
' txtsource. generate reads the template and picks per-table mode (only $2, one pass per visible
' row of f.getxgtab) or per-column mode (any $3 to $9 or $-3, one pass per row of f.getxgdata). It
' sends each line, or the whole template, to change_line. change_line substitutes the
' placeholders, calls change_line_function until no $fn( is left (which in turn uses
' change_line_function_one), and joins the repetitions with delimchar. The combo box loads sample
' templates, the option buttons set delimiter and repeat mode, and the menus save or reload a spec
' or write the result to a file.
Imports Microsoft.VisualBasic.Compatibility

Friend Class dbasource
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Separator placed between repetitions; set by optdelim_CheckedChanged and overwritten by any
    ''' &lt;delim&gt; line met while generate works line by line, keeping that value after the run.
    ''' </summary>
    Dim delimchar As String
    ''' <summary>
    ''' Last generation-spec path, offered as the default in the open and save dialogs; set to
    ''' output.gen in the query folder on load when empty.
    ''' </summary>
    Dim genfilename As String
    ''' <summary>
    ''' Last output path used by mengen_Click; defaults to output.txt in the query folder.
    ''' </summary>
    Dim outfilename As String
    ''' <summary>
    ''' Value for $0: the visible data rows in per-table mode, or all data rows once a column
    ''' placeholder switches generate to per-column mode.
    ''' </summary>
    Dim numitems As Integer
    ''' <summary>
    ''' Filled in dbasource_Load: indexes 1 to 7 hold $3 to $9, index 8 holds $-3 and index 9
    ''' repeats $3; the loops start at 1, so index 0 is unused.
    ''' </summary>
    Dim gen3(10) As String
    Dim numgen3 As Short
    Public f As dbatab
    Public db As AQTDatabase
    ''' <summary>
    ''' Value for $1, copied in generate.
    ''' </summary>
    Public creator As String
    ''' <summary>
    ''' Value for $2 in per-column mode, copied in generate.
    ''' </summary>
    Public Tname As String
    ''' <summary>
    ''' Highest data column index mapped to a placeholder, clamped to 6 in generate.
    ''' </summary>
    Dim maxdatacol As Short
    ''' <summary>
    ''' Expands one template piece after substituting $1 and $0. With flag 2, the text repeats once
    ''' per visible row of f.getxgtab, with $2 set to that row's first cell. With flag 3, it repeats
    ''' once per row of f.getxgdata, with $3 onward set to that row's cells. Any other flag, or an
    ''' error, gives an empty string.
    ''' </summary>
    Private Function change_line(ByVal otext As String, ByRef flag As Short, ByRef delim As String) As String

        On Error GoTo err_change_line
        Dim idx As Integer
        Dim pos As Short
        Dim maxy As Short
        Dim i1 As Integer
        Dim new1 As String
        Dim holdnew1 As String
        Dim newi As String, newi1 As Integer

        change_line = ""
        holdnew1 = ""
        otext = Replace(otext, "$1", creator)
        otext = Replace(otext, "$0", VB6.Format(numitems, "0"))

        If flag = 2 Then
            ' Preallocated buffer written in place with Mid, so rows don't rebuild the string. The
            ' final Trim removes the padding, and it also strips leading and trailing spaces of
            ' the real text.
            holdnew1 = Space(1000)
            maxy = 1
            newi1 = 1
            words(maxy) = ""
            new1 = otext
            ' Without $2 the text is returned once, unrepeated.
            If InStr(otext, "$2") > 0 Then
                For idx = 0 To f.getxgtab.DataRows.Count - 1
                    ' Hidden rows produce nothing but still advance idx.
                    If f.getxgtab.DataRows(idx).Visible Then
                        new1 = Replace(otext, "$2", Trim(f.getxgtab.DataRows(idx).Cells.Item(0).Value))
                        'Run the functions....
                        pos = 0
                        ' Each call expands the first $fn( in the text, and the cap bounds the
                        ' expansions per row at 3000.
                        While InStr(new1, "$fn(") > 0 And pos < 3000
                            new1 = change_line_function(new1)
                            pos = pos + 1
                        End While
                        ' The delimiter is left off only when idx is the last grid row index.
                        newi = new1 & IIf(idx = f.getxgtab.DataRows.Count - 1, "", delim)

                        ' The buffer doubles until the next piece fits. With 1000
                        ' characters and newi1 = 995, a 10-character piece makes it 2000 before
                        ' writing.
                        While newi1 + Len(newi) > Len(holdnew1)
                            holdnew1 = holdnew1 & Space$(Len(holdnew1))
                        End While
                        Mid(holdnew1, newi1) = newi
                        newi1 = newi1 + Len(newi)
                    End If

                    ' Every 100 rows the status is updated, and DoEvents lets a click on comabort
                    ' set abort, which the next line checks.
                    If idx Mod 100 = 0 Then
                        statmsg.Text = "Processed " & idx & " items so far"
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    If abort Then Exit For
                Next idx
                new1 = Trim(holdnew1)
            End If
            change_line = new1
            statmsg.Text = ""
            Exit Function
        End If

        If flag = 3 Then
            otext = Replace(otext, "$2", Tname)
            new1 = otext
            i1 = 0
            For idx = 1 To numgen3
                ' i1 keeps the position of the first gen3 placeholder found, or 0; the i1 = 0 test
                ' stops later entries from overwriting it.
                If i1 = 0 Then i1 = InStr(otext, gen3(idx))
            Next
            ' Without any column placeholder the text is returned once, with only $1, $0 and $2
            ' replaced.
            If i1 > 0 Then
                For newi1 = 1 To f.getxgdata.DataRows.Count
                    new1 = otext
                    ' Data columns 0 to maxdatacol fill gen3(1) onward, so column 0 goes to $3,
                    ' column 1 to $4 and so on. maxdatacol is at most 6, so only gen3(1) to
                    ' gen3(7) are used here.
                    For i1 = 0 To maxdatacol
                        ' Replacements run in order, so a cell value that contains a later
                        ' placeholder such as $4, or a $fn( call, is itself replaced or expanded.
                        new1 = Replace(new1, gen3(i1 + 1), f.getxgdata.DataRows(newi1 - 1).Cells.Item(i1).Value)
                    Next i1
                    ' $-3 gets column 0 with underscores turned into hyphens, so ORDER_ID becomes
                    ' ORDER-ID.
                    new1 = Replace(new1, "$-3", Replace(f.getxgdata.DataRows(newi1 - 1).Cells.Item(0).Value, "_", "-"))
                    ' $n is the 1-based row number.
                    new1 = Replace(new1, "$n", VB6.Format(newi1, "0"))
                    pos = 0
                    While InStr(new1, "$fn(") > 0 And pos < 3000
                        new1 = change_line_function(new1)
                        pos = pos + 1
                    End While

                    ' Rows that expand to an empty string are dropped and get no delimiter.
                    If new1 <> "" Then holdnew1 = holdnew1 & new1 & delim
                Next newi1
                ' holdnew1 ends with a delimiter after the last kept row, and it is passed to
                ' remove_last_char together with delim.
                holdnew1 = remove_last_char(holdnew1, delim)

                new1 = holdnew1
            End If
            change_line = new1
            Exit Function
        End If
        Exit Function
err_change_line:
        err_msg_simple("change_line", Err.Description, "")

End Function
    ''' <summary>
    ''' Evaluates one $fn call: func is Parms(1), and the arguments are Parms(2) onward, already
    ''' expanded. Numeric arguments go through Val, so non-numeric text counts as 0. An unknown name
    ''' returns the first argument unchanged, and a runtime error returns **err** followed by the
    ''' error description.
    ''' </summary>
    Public Function change_line_function_one(ByRef func As String, ByRef Parms() As String) As String
        On Error GoTo err_change_line_function_one
        Dim liParm2 As Short
        Dim txtParm As String

        Select Case func
            Case "max"
                Return CStr(maxl(CInt(Val(Parms(2))), CInt(Val(Parms(3)))))
            Case "min"
                Return CStr(minL(CInt(Val(Parms(2))), CInt(Val(Parms(3)))))
            Case "lcase"
                Return LCase(Parms(2))
            Case "ucase"
                Return UCase(Parms(2))
            Case "scase"
                Return docase(Parms(2), 3, False)
            Case "left"
                Return Strings.Left(Parms(2), CInt(Val(Parms(3))))
            Case "right"
                Return Strings.Right(Parms(2), CInt(Val(Parms(3))))
            Case "mid"
                Return Mid(Parms(2), CInt(Val(Parms(3))), CInt(Val(Parms(4))))
            Case "repl"
                Return Replace(Parms(2), Parms(3), Parms(4))
            Case "trim"
                Return Trim(Parms(2))
            Case "ifblank"
                ' The test is made after Trim, so text made only of spaces counts as blank.
                Return IIf(Trim(Parms(2)) = "", Parms(3), Parms(4))
            Case "ifnum"
                Return IIf(Len(format_literal_string(db, "", Parms(2), False, False, False)) = 0, Parms(3), Parms(4))
            Case "ifeq"
                If Parms(2) = Parms(3) Then
                    Return Parms(4)
                Else
                    Return Parms(5)
                End If
            Case "instr"
                If InStr(Parms(2), Parms(3)) > 0 Then
                    Return Parms(4)
                Else
                    Return Parms(5)
                End If
            Case "decode"
                Return do_decode(Parms)
            ' Parms(3) is the separator, passed through removechar with the double-quote
            ' character. Parms(4) selects the search direction by its sign, and Parms(5) is passed
            ' on. Each of the two defaults to 1 when empty.
            Case "after", "before"
                txtParm = removechar(Parms(3), Chr(34), False)
                If Parms(4) = "" Then
                    liParm2 = 1
                Else
                    liParm2 = CShort(Val(Parms(4)))
                End If

                Dim liParm3 As Short
                If Parms(5) = "" Then
                    liParm3 = 1
                Else
                    liParm3 = CShort(Val(Parms(5)))
                End If

                Dim resu As String
                ' A positive Parms(4) searches with instr_count; zero or a negative value uses
                ' instrrev_count.
                If liParm2 > 0 Then
                    resu = CStr(instr_count(Parms(2), txtParm, liParm2, liParm3))
                Else
                    resu = CStr(instrrev_count(Parms(2), txtParm, liParm2, liParm3))
                End If
                ' When the search gives position 0, the source text is returned whole.
                If CDbl(resu) = 0 Then Return Parms(2)
                Select Case func
                    Case "after"
                        ' If resu is 2 for a.b.c with separator '.', after gives b.c from position
                        ' 3 and before gives a.
                        Return Mid(Parms(2), CInt(CDbl(resu) + Len(txtParm)))
                    Case "before"
                        Return Mid(Parms(2), 1, CInt(CDbl(resu) - 1))
                End Select
                Return Parms(2)
            Case Else
                Return Parms(2)
        End Select
' Every case returns, so this label is reached only through On Error.
err_change_line_function_one:
        Return "**err**" & Err.Description
    End Function

    ''' <summary>
    ''' Replaces the first $ifnum(test,yes,no) with yes or no, chosen by whether
    ''' format_literal_string returns empty for test. The three parameters are cut at the next two
    ''' commas and the next closing bracket, with no nesting. A missing comma or bracket returns the
    ''' text unchanged. For x$ifnum(5,A,B)y, parm1 starts at position 9 and is 5, parm2 is A and
    ''' parm3 is B, giving x, the chosen letter, then y.
    ''' </summary>
    Public Function change_line_ifnum(ByRef newtext As String) As String
        Dim pos1 As Short
        Dim pos2 As Short
        Dim parm1 As String
        Dim parm2 As String
        Dim parm3 As String
        Dim pos3 As Short

        change_line_ifnum = newtext
        pos1 = InStr(newtext, "$ifnum(")
        If pos1 = 0 Then Exit Function
        pos2 = InStr(pos1, newtext, ",")
        If pos2 = 0 Then Exit Function
        parm1 = Mid(newtext, pos1 + 7, pos2 - pos1 - 7)

        pos3 = InStr(pos2 + 1, newtext, ",")
        If pos3 = 0 Then Exit Function
        parm2 = Mid(newtext, pos2 + 1, pos3 - pos2 - 1)
        pos2 = InStr(pos3 + 1, newtext, ")")
        If pos2 = 0 Then Exit Function
        parm3 = Mid(newtext, pos3 + 1, pos2 - pos3 - 1)

        If Len(format_literal_string(db, "", parm1, False, False, False)) = 0 Then
            change_line_ifnum = Strings.Left(newtext, pos1 - 1) & parm2 & Mid(newtext, pos2 + 1)
        Else
            change_line_ifnum = Strings.Left(newtext, pos1 - 1) & parm3 & Mid(newtext, pos2 + 1)
        End If
    End Function
    ''' <summary>
    ''' Expands the first $fn(name,arg,...) and returns the text with that call, up to its closing
    ''' bracket, replaced by the result. Arguments are split at commas found by findstring: parms(1)
    ''' gets the name and parms(2) to parms(20) the values. Any argument still holding $fn( is
    ''' expanded recursively first. For a $fn(ucase,xy) b, $fn( is at 3, the name starts at 7, the
    ''' comma is at 12 and the bracket at 15, giving a XY b.
    ''' </summary>
    Public Function change_line_function(ByVal newtext As String) As String
        Dim pos4 As Short
        Dim pos3 As Short
        Dim pos2 As Short
        Dim pos1 As Short
        Dim parms(20) As String
        Dim idx As Short

        Dim o_text As String
        On Error GoTo err_change_line_function

        ' The sentinel contains no $fn(, so when an error leaves it as the result, the expansion
        ' loops in change_line stop.
        change_line_function = "???????"

        init_array(parms)
        pos1 = InStr(newtext, "$fn(")
        pos2 = pos1
        If pos1 = 0 Then Exit Function
        pos1 = pos1 + 4
        pos3 = findstring(newtext, pos1, outlen, ")", True, "", False, "", False, False)
        ' An unclosed call runs to the end of the text, with the missing bracket appended.
        If pos3 = 0 Then
            newtext = newtext & ")"
            pos3 = Len(newtext)
        End If
        'Redo parsing on that next bit......
        For idx = 1 To 20
            pos4 = findstring(newtext, pos1, outlen, ",", True, "", False, "", False, False)
            ' The last argument runs to the closing bracket; a comma past that bracket belongs to
            ' the outer text.
            If pos4 = 0 Or pos4 > pos3 Then
                parms(idx) = Mid(newtext, pos1, pos3 - pos1)
                Exit For
            End If
            parms(idx) = Mid(newtext, pos1, pos4 - pos1)
            pos1 = pos4 + 1
        Next
        For idx = 2 To 20
            If InStr(parms(idx), "$fn(") > 0 Then parms(idx) = change_line_function(parms(idx))
        Next

        o_text = change_line_function_one(parms(1), parms)

        change_line_function = Strings.Left(newtext, pos2 - 1) & o_text & Mid(newtext, pos3 + 1)
        Exit Function
err_change_line_function:
        err_msg_simple("change_line_function", Err.Description, "")
        MsgBox("Text is: " & newtext)
    End Function
    ''' <summary>
    ''' Runs a whole generation and shows the result in msg_box when fname is empty, or writes it to
    ''' fname. It picks flag 3 if the template holds any gen3 entry and flag 2 otherwise. It then
    ''' calls change_line once per template line or once for the whole template, depending on
    ''' optrepeat(0). comabort is enabled only while this runs.
    ''' </summary>
    Public Sub generate(ByRef fname As String)
        On Error GoTo err_comgen

        Dim delim As String 'Delimiter string
        Dim genrow As Integer 'row in gen text array
        Dim genitem As String 'text item read in from genarr
        Dim comma As Integer 'search paramenter for next comma
        Dim genflag As Short
        Dim oline As String
        Dim holdnewt As String
        Dim thisRow, maxRow As Integer
        Dim newt As String


        newt = txtsource.Text
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        maxdatacol = f.getxgdata.Columns.Count - 1
        ' Capped at 6 because only seven numbered column placeholders, $3 to $9, exist in gen3.
        If maxdatacol > 6 Then maxdatacol = 6
        ' Cleared first so a click from an earlier run doesn't stop this one.
        abort = False
        comabort.Enabled = True

        creator = f.creator
        Tname = f.Tname
        genflag = 2
        numitems = 0
        For thisRow = 0 To f.getxgdata.DataRows.Count - 1
            If f.getxgdata.DataRows(thisRow).Visible Then numitems = numitems + 1
        Next

        For thisRow = 1 To numgen3
            If InStr(newt, gen3(thisRow)) > 0 Then
                genflag = 3
                numitems = f.getxgdata.DataRows.Count
                Exit For
            End If
        Next
        ' In line mode each template line is expanded and repeated on its own, and the results are
        ' joined with CrLf; otherwise a multi-line template repeats as one block.
        If optrepeat(0).Checked Then    'Only do the first line

            genrow = 1
            holdnewt = ""
            While Not (genrow = 0 Or abort)
                ' Lines split on CrLf. For ab CrLf cd, the first search finds 3, takes ab and
                ' restarts at 5; the next finds none, takes cd and sets genrow to 0 to end the
                ' loop.
                comma = InStr(genrow, newt, vbCrLf)
                If comma = 0 Then
                    genitem = Mid(newt, genrow)
                    genrow = 0
                Else
                    genitem = Mid(newt, genrow, comma - genrow)
                    comma = comma + 1
                    genrow = comma + 1
                End If

                ' A line starting with <delim> sets the delimiter for the lines after it and
                ' produces no output; <cr>, <tab> and <b> stand for CrLf, a tab and a space.
                If Strings.Left(genitem, 7) = "<delim>" Then
                    delimchar = Mid(genitem, 8)
                    delimchar = Replace(delimchar, "<cr>", vbCrLf)
                    delimchar = Replace(delimchar, "<tab>", vbTab)
                    delimchar = Replace(delimchar, "<b>", " ")
                Else
                    holdnewt = holdnewt & IIf(Len(holdnewt) = 0, "", vbCrLf) & change_line((genitem), genflag, delimchar)
                End If

                'line is complete
            End While
        Else
            holdnewt = change_line(newt, genflag, delimchar)
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If fname = "" Then
            msg_box(holdnewt, Me, "Text generation", True, True, False, False, Nothing, True, db, False, 0, False, False, "", False)
        Else
            ' An empty string from save_file is treated as success, and anything else as the error
            ' text.
            oline = save_file(fname, holdnewt, False, True, False, False, False, False)
            If oline = "" Then
                MsgBox("Text saved to " & fname)
            Else
                MsgBox("Failed to save text to " & fname & vbCrLf & oline)
            End If
        End If
exit_comgen:
        comabort.Enabled = False
        Exit Sub

err_comgen:
        ' The cursor reset is repeated here because the normal one was skipped; the exit label
        ' then disables comabort.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        err_msg_simple("comgen_click", Err.Description, "")
        GoTo exit_comgen
    End Sub


    ''' <summary>
    ''' Loads the sample template for the chosen item; case indexes match the order of the list
    ''' built in dbasource_Load. It first resets repeat and delimiter to their first options, which
    ''' some cases then change. The table is written $1.$2 only when db.dbms_owner is non-empty.
    ''' </summary>
    Private Sub cmbname_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbname.SelectedIndexChanged

        optrepeat(0).Checked = True
        optdelim(0).Checked = True

        Dim dbowner As String
        If db.dbms_owner = "" Then
            dbowner = "$2"
        Else
            dbowner = "$1.$2"
        End If

        Select Case cmbname.SelectedIndex
            Case 0
                txtsource.Text = dbowner
            Case 1
                txtsource.Text = "Select '" & dbowner & "', count(*) from " & dbowner & ";"

            Case 2
                txtsource.Text = "--aqt export,file=<table>.csv,type=csv,filemode=replace,prompt=yes" & vbCrLf & _
                       "Select * from " & dbowner & ";"
            Case 3
                txtsource.Text = "--aqt load,tab=" & dbowner & ",dbs=" & db.Name & ",source=table,fromtab=" & dbowner & ",fromdbs=SOURCE_DATABASE"
            Case 4
                txtsource.Text = "--aqt datacomp,tab1=" & dbowner & ",dbs1=" & db.Name & _
                                                 ",tab2=" & dbowner & ",dbs2=COMPARE_TO_DATABASE,genscript=1,append=y,rpt=y"
            Case 5
                ' The statistics command depends on the database type, matching the label added
                ' for index 5 in dbasource_Load.
                If db.db2type Then
                    txtsource.Text = "runstats on table $1.$2 and indexes all shrlevel change;"
                ElseIf db.aqt_type = "O" Then
                    txtsource.Text = "analyze table $1.$2 compute statistics;"
                ElseIf db.aqt_type = "I" Then
                    txtsource.Text = "update statistics for table $1.$2;"
                ElseIf db.aqt_type = "E" Then
                         txtsource.Text = "update statistics $1.$2;"
                     Else
                         txtsource.Text = "update statistics $1.$2 with fullscan;"
                     End If
            ' The templates from here on use column placeholders, so generate repeats them per
            ' data row.
            Case 6
                txtsource.Text = "Select" & vbCrLf & _
                "$fn(scase,$3)" & vbCrLf & _
                "From $1.$2"
                optdelim(2).Checked = True
            Case 7
                txtsource.Text = "insert into $1.$2 (" & vbCrLf & "     $3" & vbCrLf & _
                ") values (" & vbCrLf & "      $fn(ifnum,$4,0,'')" & vbCrLf & ")"
                optdelim(1).Checked = True
            Case 8
                optdelim(1).Checked = True
                txtsource.Text = "Declare Cursor C1 as Select " & vbCrLf & "    $fn(scase,$3)" & vbCrLf & "From $1.$2 For Read Only"

            Case 9
                txtsource.Text = "recset($n).value = txt$fn(repl,$fn(scase,$3),_).Text   ' Set value of $3" & vbCrLf & "tset.update"

            Case 10
                optdelim(1).Checked = True
                txtsource.Text = "EXEC SQL UPDATE $fn(ucase,$1.$2) SET" & vbCrLf & "   $fn(ucase,$3)  = :TAB.$fn(repl,$fn(ucase,$3),_,-) $fn(ifeq,$7,Y,:NULLIND$n)" & vbCrLf & "END-EXEC"
            Case 11
                txtsource.Text = "Create Table $1.$2_new Like $1.$2;" & vbCrLf & "Insert Into $1.$2_new select * from $1.$2;" & vbCrLf
                ' Whole-template repetition keeps each table's create and insert statements
                ' together.
                optrepeat(1).Checked = True

            Case 12
                txtsource.Text = "<html><body><h2>Contents of $1.$2</h2><form>" & vbCrLf & _
                 "<table border=1 bgcolor=""#99FFFF"">" & vbCrLf & _
                 "<tr><th>Column Name</th><th>Column Value</th></tr>" & vbCrLf & _
                 "<tr><td>$fn(scase,$3)</td><td><input type=$fn(ifnum,$4,""number"",""text"") size=""$fn(min,$5,50)"" maxlength=""$5"" name=""$fn(lcase,$3)"" value=""$($fn(lcase,$3))""></td></tr>" & vbCrLf & _
                 "</table></form></body></html>"
        End Select

    End Sub
    Private Sub comfile_Click()
    End Sub
    ''' <summary>
    ''' Sets the shared abort flag that the row loop in change_line and the line loop in generate
    ''' poll.
    ''' </summary>
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True
    End Sub

    Private Sub comgen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comgen.Click
        generate("")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the template list and the placeholder table, then selects item 0. The sample text is
    ''' then replaced by dbasource_text, which dbasource_FormClosed stores, and the owner prefix is
    ''' dropped when the database has no owner.
    ''' </summary>
    Private Sub dbasource_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        init_menubar(MainMenu1)

        cmbname.Items.Clear()
        cmbname.Items.Add("Table names")
        cmbname.Items.Add("Table row counts")
        cmbname.Items.Add("Export Tables")
        cmbname.Items.Add("Load Tables")
        cmbname.Items.Add("Compare Tables")
        If db.db2type Then
            cmbname.Items.Add("Runstats")
        ElseIf db.aqt_type = "O" Then
             cmbname.Items.Add("Analyze tables")
         Else
             cmbname.Items.Add("Table statistics")
         End If
         cmbname.Items.Add("Column list for Select")
         cmbname.Items.Add("Insert new row")
         cmbname.Items.Add("Declare Cursor statement")
         cmbname.Items.Add("Update statement (VB)")
         cmbname.Items.Add("Update statement (Cobol)")
         cmbname.Items.Add("SQL for copying tables")
         cmbname.Items.Add("HTML for table update")

        ' Order matters, because change_line maps data column k to gen3(k+1).
        gen3(1) = "$3"
        gen3(2) = "$4"
        gen3(3) = "$5"
        gen3(4) = "$6"
        gen3(5) = "$7"
        gen3(6) = "$8"
        gen3(7) = "$9"
        gen3(8) = "$-3"
        gen3(9) = "$3"
        numgen3 = 9
        optrepeat(0).Checked = True
        optdelim(0).Checked = True


        If Len(genfilename) = 0 Then genfilename = opt.querydir.Value & "\output.gen"
        If Len(outfilename) = 0 Then outfilename = opt.querydir.Value & "\output.txt"

        Me.Text = Me.Text & " - " & db.Name
        cmbname.SelectedIndex = 0
        cmbname_SelectedIndexChanged(cmbname, New System.EventArgs())

        txtsource.Text = dbasource_text
        If db.dbms_owner = "" And dbasource_text = "$1.$2" Then txtsource.Text = "$2"
        txtsource.SelectionStart = txtsource.Text.Length
    End Sub
    Private Sub dbasource_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        dbasource_text = txtsource.Text
    End Sub

    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
       Me.Close()
    End Sub

    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
    Public Sub menfontbig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontbig.Click
        ' Grows by 2 points per click; menfontdec shrinks by the same step.
        txtsource.Font = VB6.FontChangeSize(txtsource.Font, txtsource.Font.SizeInPoints + 2)
    End Sub

    Public Sub menfontd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontd.Click
        txtsource.Font = VB6.FontChangeName(txtsource.Font, "Verdana")
        txtsource.Font = VB6.FontChangeSize(txtsource.Font, 10)
    End Sub
    Public Sub menfontdec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontdec.Click
        txtsource.Font = VB6.FontChangeSize(txtsource.Font, txtsource.Font.SizeInPoints - 2)
    End Sub
    Public Sub menfontp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontp.Click
        txtsource.Font = VB6.FontChangeName(txtsource.Font, "Courier New")
        txtsource.Font = VB6.FontChangeSize(txtsource.Font, 10)
    End Sub

    ''' <summary>
    ''' Only registration types R and X may write files. The chosen path becomes the next default,
    ''' and any error is ignored.
    ''' </summary>
    Public Sub mengen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengen.Click
        On Error GoTo err_mengen_click
        Dim X As String
        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If
        X = get_save_file_name(outfilename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Save Generated Text", "", True)
        If X = "" Then Exit Sub
        outfilename = X
        generate(outfilename)
        Exit Sub
err_mengen_click:
        Exit Sub

    End Sub
    Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(95)
    End Sub

    Public Sub menret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menret.Click
        On Error GoTo not_valid
        Dim holdstr As String
        Dim holdstr1 As String
        Dim hold1 As Integer
        Dim hold2 As String

        ' Reads a spec written by mensave_Click. The first line holds the optdelim index and then
        ' the optrepeat index, so 01 selects the newline delimiter and whole-template repeat. The
        ' rest becomes the template.
        hold2 = get_open_file_name(genfilename, "All Files (*.*)|*.*|Gen Files (*.gen)|*.gen", 2, "Open Generation Specification", Nothing, "")
        If hold2 = "" Then Exit Sub
        genfilename = hold2
        holdstr = read_file(genfilename, 0, False, True, False, True, True, "")
        hold1 = InStr(holdstr, vbCrLf)
        If hold1 = 0 Then GoTo not_valid
        holdstr1 = strLeft(holdstr, hold1 - 1)
        ' A non-numeric first line, or an index that raises an error, leads to the same
        ' invalid-format message.
        If Not IsNumeric(holdstr1) Then GoTo not_valid
        optdelim(CShort(strLeft(holdstr1, 1))).Checked = True
        optrepeat(CShort(Mid(holdstr1, 2, 1))).Checked = True
        txtsource.Text = Mid(holdstr, hold1 + 2)
        Exit Sub
not_valid:
        MsgBox("Note: file in invalid format. Will not be loaded.")


    End Sub
    ''' <summary>
    ''' Writes the format menret_Click reads: the checked delimiter index, the checked repeat index,
    ''' CrLf, then the template.
    ''' </summary>
    Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        On Error GoTo err_mensave_click
        Dim holdstr As String
        Dim X As String
        Dim hold1 As Integer
        Dim hold2 As String

        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If

        X = get_save_file_name(genfilename, "All Files (*.*)|*.*|Gen Files (*.gen)|*.gen", 2, "Save Generation Specification", "", True)
        If X = "" Then Exit Sub
        genfilename = X
        holdstr = ""
        For hold1 = 0 To optdelim.Count() - 1
          ' Str puts a leading space before non-negative numbers, hence the Trim.
          If optdelim(hold1).Checked Then holdstr = Trim(Str(hold1))
        Next
        For hold1 = 0 To optrepeat.Count() - 1
          If optrepeat(hold1).Checked Then holdstr = holdstr & Trim(Str(hold1))
        Next
        holdstr = holdstr & vbCrLf & txtsource.Text
        hold2 = save_file(genfilename, holdstr, False, True, False, False, False, False)
        If hold2 = "" Then
            MsgBox("Source generation specification saved to file " & genfilename)
        Else
            MsgBox("Error writing to file " & genfilename & vbCrLf & hold2)
        End If
        Exit Sub
err_mensave_click:
        Exit Sub

    End Sub
''' <summary>
''' Only the button becoming checked updates delimchar, so the event from the button being cleared
''' is ignored. Index 4 joins repetitions with nothing.
''' </summary>
Private Sub optdelim_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optdelim.CheckedChanged
        If eventSender.Checked Then
            Select Case optdelim.GetIndex(eventSender)
                Case 0      'newline
                    delimchar = vbCrLf
                Case 1      'comma plus newline
                    delimchar = "," & vbCrLf
                Case 2      'comma
                    delimchar = ", "
                Case 3
                    delimchar = vbTab
                Case 4
                    delimchar = ""
            End Select
        End If
    End Sub

End Class
