' Applies one named format rule, or a colon-separated chain of them, to a single string value and
' returns the formatted string. The rule name is the lowercased text of fmt before any "(", and
' the original-case text from "(" onward is passed through removebrak to give the argument valc
' that many rules read. A chain is applied left to right by recursion, with each step's output fed
' in as the next step's input. Any runtime error jumps to err_rtn, which reports it and returns
' whatever result had been assigned by then. Because dataval is ByRef, chains and some rules
' overwrite the caller's variable.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility


Partial Module sysadmin
	
	'UPGRADE_NOTE: Date was upgraded to System.DateTime. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Function adm_format_value_obj(ByRef db As AQTDatabase, ByRef dataval As String, ByRef fmt As String, Optional ByRef admp As admparm = Nothing) As String
        Dim min As Integer
        Dim hrs As Integer
        Dim dataval_dt As Date
        Dim res_bool As Boolean
        Dim fmtc As String
        Dim valc As String
        Dim valc2 As String
        Dim valpos2 As Short
        Dim valpos3 As Short
        Dim xx As String
        Dim p As String
        Dim n, m, res As Short
        Dim strp, satext, xstr As String
        Dim valnum_int As Integer
        Dim e1v As String
        Dim e1s, e2s As String
        ' Scratch array for the comma splits below; the loops read pieces from index 1 up to the
        ' count returned, and no split asks for more than 20 pieces.
        Dim p_outstr(20) As String

        Dim valnum_double As Double
        Dim valnum_long As Long
        Dim instrrevpos, charpos As Integer
        Dim ii, jj As Integer
        Dim cess As Collection
        Dim cunits As Collection
	
        ' Runtime failures such as CLng on non-numeric text, a zero divisor in "div" or a bad Mid
        ' start all land in err_rtn instead of reaching the caller.
        On Error GoTo err_rtn

        fmtc = ""

        ' The result starts as the input, so an empty fmt, an unknown rule, or any branch that
        ' assigns nothing returns dataval unchanged.
        adm_format_value_obj = dataval
        If Len(fmt) = 0 Then Exit Function


        '10/13/2008
        If InStr(fmt, ":") > 0 Then
            cess = splitup_line_coll(fmt, ":", True, False, False, "", False, False, False, False)
            For Each strp In cess
                ' Each step writes back into the ByRef dataval, which also leaves the caller's
                ' variable holding the final chained value.
                dataval = adm_format_value_obj(db, dataval, strp, admp)
            Next strp

            adm_format_value_obj = dataval
            Exit Function
        End If


        fmtc = LCase(fmt)
        ' Only the rule name is lowercased; valc comes from the original fmt and keeps its case.
        ' If there is no "(", valc stays unset and acts as an empty string in the string functions
        ' below.
        valpos2 = InStr(fmtc, "(")
        If valpos2 > 0 Then
            fmtc = Left(fmtc, valpos2 - 1)

            satext = Mid(fmt, valpos2)
            valc = removebrak(satext)
        End If
        Select Case fmtc
            Case "*"
                adm_format_value_obj = format_col_name(db, dataval, True, False)
            Case "bool"
                ' "y", "yes" and "true" in any case, or exactly "1", give "1"; everything else,
                ' including an empty value, gives "0".
                If StrComp(dataval, "y", CompareMethod.Text) = 0 Or dataval = "1" Or StrComp(dataval, "yes", CompareMethod.Text) = 0 Or StrComp(dataval, "true", CompareMethod.Text) = 0 Then
                    adm_format_value_obj = "1"
                Else
                    adm_format_value_obj = "0"
                End If
            Case "dequote"
                ' Doubles each single quote so the value can sit inside an SQL string literal, for
                ' example O'Brien becomes O''Brien.
                adm_format_value_obj = Replace(dataval, "'", "''")
            
            Case "debrak"
                adm_format_value_obj = removebrak(dataval)
            Case "debrak2"
                adm_format_value_obj = dataval

                ' The value changes only when "(" is not the first character and the last ")"
                ' leaves at least one character between them. One leading and one trailing CRLF
                ' are then removed, so "f(" & vbCrLf & "abc" & vbCrLf & ")" gives "abc".
                valpos2 = InStr(dataval, "(")
                If valpos2 > 1 Then
                    valpos3 = InStrRev(dataval, ")")
                    If valpos3 > valpos2 + 1 Then
                        adm_format_value_obj = Mid(dataval, valpos2 + 1, valpos3 - valpos2 - 1)
                        If Left(adm_format_value_obj, 2) = vbCrLf Then adm_format_value_obj = Mid(adm_format_value_obj, 3)
                        If Right(adm_format_value_obj, 2) = vbCrLf Then
                            adm_format_value_obj = Left(adm_format_value_obj, Len(adm_format_value_obj) - 2)
                        End If
                    End If
                End If
            Case "debrak3"
                ' Unlike the other bracket rules, this one returns an empty string when no
                ' bracketed part is found. It returns the text between the first "(" and the ")"
                ' that findstring locates after it, so "x(a)y" gives "a".
                adm_format_value_obj = ""
                valpos2 = InStr(dataval, "(")
                If valpos2 > 0 Then
                    valpos3 = InStr(valpos2, dataval, ")")

                    valpos3 = findstring(dataval, valpos2 + 1, outlen, ")", True, "", False, "", False, False)
                    If valpos3 > 0 Then
                        adm_format_value_obj = Mid(dataval, valpos2 + 1, valpos3 - valpos2 - 1)
                    End If
                End If
            Case "conv"
                strp = ","
                ' The argument is a list of from,to pairs with an optional trailing default. With
                ' conv(A,Active,I,Inactive,Unknown), res is 5: "i" matches the third piece and
                ' returns "Inactive", and "X" matches nothing, so the odd count returns "Unknown".
                res = splitup_line_simple(valc, strp, 20, p_outstr, True, False, False, False, "", False, False, False)
                For jj = 1 To res Step 2
                    If StrComp(p_outstr(jj), dataval, CompareMethod.Text) = 0 Then
                        adm_format_value_obj = p_outstr(jj + 1)
                        Exit Function
                    End If
                Next jj
                If res Mod 2 = 1 Then
                    adm_format_value_obj = p_outstr(res)
                Else


                    ' With an even count there is no default, so an unmatched value passes through
                    ' as it was.
                    adm_format_value_obj = dataval
                End If
            Case "datavals" 'converts datavals into passed values
                ' When admp is absent, or neither pass finds a match, the value is returned
                ' unchanged.
                If admp Is Nothing = False Then
                    For jj = 1 To admp.num_datavals
                        valc2 = admp(CShort(jj))
                        ' "<b>" in the dataval list stands for the empty value, so an empty
                        ' dataval can be mapped.
                        If valc2 = "<b>" Then valc2 = ""
                        If StrComp(dataval, valc2, CompareMethod.Text) = 0 Then
                            adm_format_value_obj = admp.get_dataval_array_passval(CShort(jj))
                            Exit Function
                        End If
                    Next
                    ' The second pass runs only after no exact match is found, so a "*" entry acts
                    ' as a catch-all whatever its position in the list.
                    For jj = 1 To admp.num_datavals
                        If admp(CShort(jj)) = "*" Then
                            adm_format_value_obj = admp.get_dataval_array_passval(CShort(jj))
                            Exit Function
                        End If
                    Next
                End If
            Case "view"


                adm_format_value_obj = get_view_text(db, dataval)

            Case "viewc"
                ' These edits change the caller's variable through ByRef, but the result is only
                ' "1" or "0".
                dataval = RTrim(dataval)
                If Right(dataval, 1) = ";" Then dataval = Left(dataval, Len(dataval) - 1)
                ' After trailing blanks and one ";" are removed, the last 12 characters are tested
                ' case-insensitively, so "... with check option;" gives "1".
                If StrComp(Right(RTrim(dataval), 12), "check option", CompareMethod.Text) = 0 Then
                    adm_format_value_obj = "1"
                Else
                    adm_format_value_obj = "0"
                End If
            Case "vieww"


                adm_format_value_obj = ""
                xstr = clean_text(dataval, 0)
                ' Searches the cleaned text for the last " with ", and the result is also taken
                ' from that cleaned text.
                instrrevpos = InStrRev(xstr, " with ", , CompareMethod.Text)
                If instrrevpos = 0 Then Exit Function
                ' The match must start within the final 25 characters. For a 60-character xstr,
                ' the position must be at least 35, so a "with" earlier in the view body is
                ' ignored.
                If instrrevpos < Len(xstr) - 25 Then Exit Function
                ' Position +5 lands on the space after "with", and Trim removes it, so "... with
                ' check option" gives "check option".
                adm_format_value_obj = Trim(Mid(xstr, instrrevpos + 5))

            Case "nb"
                If Len(dataval) > 0 Then
                    adm_format_value_obj = "1"
                Else
                    adm_format_value_obj = "0"
                End If
            Case "yn"

                ' Only "0" and an uppercase "N" give "No"; "n", an empty value and anything else
                ' give "Yes".
                If dataval = "0" Or dataval = "N" Then
                    adm_format_value_obj = "No"
                Else
                    adm_format_value_obj = "Yes"
                End If
            Case "after"

                ' A CRLF marker is searched in the raw value; any other marker is searched in the
                ' cleaned text, and the position found is then applied to the original dataval.
                If valc = vbCrLf Then
                    xstr = dataval
                Else
                    xstr = clean_text(dataval, 0)
                End If

                n = InStr(1, xstr, valc, CompareMethod.Text)

                If n > 0 Then
                    adm_format_value_obj = Mid(dataval, n + Len(valc))
                Else
                    ' When the marker is absent, the whole value is returned trimmed instead of
                    ' being emptied.
                    adm_format_value_obj = Trim(dataval)
                End If

                adm_format_value_obj = clean_text_start(adm_format_value_obj)
            Case "after2"
                ' Unlike "after", the result starts at the match, so the marker itself is kept.
                n = findstring(dataval, 1, outlen, valc, True, "", False, "", False, True)
                If n > 0 Then
                    adm_format_value_obj = Mid(dataval, n)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "before"
                strp = clean_text(dataval, 0)
                p = ","
                ' Markers are tried in the order given and the first one found wins; the original
                ' value is cut just before it. With before(AS), "proc x AS begin" gives "proc x ".
                res = splitup_line_simple(valc, p, 20, p_outstr, True, False, False, False, "", False, False, False)
                For jj = 1 To res
                    n = InStr(1, strp, p_outstr(jj), CompareMethod.Text)
                    If n > 0 Then Exit For
                Next jj
                If n > 0 Then
                    adm_format_value_obj = Microsoft.VisualBasic.Left(dataval, n - 1)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "beforebrak"
                ' Cuts before the first "(", or before the first space if there is no bracket, so
                ' "func(a)" gives "func" and "tab col" gives "tab".
                n = InStr(dataval, "(")
                If n = 0 Then
                    n = InStr(dataval, " ")
                End If
                If n > 0 Then
                    adm_format_value_obj = Microsoft.VisualBasic.Left(dataval, n - 1)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "beforesemi"
                n = InStr(dataval, ";")
                If n > 0 Then
                    adm_format_value_obj = Microsoft.VisualBasic.Left(dataval, n - 1)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "contains"

                ' With a single argument, the outputs default to 1 and 0;
                ' contains(InnoDB,mysql,other) returns "mysql" when "InnoDB" appears in any case.
                If InStr(valc, ",") = 0 Then
                    valc = valc & ",1,0"
                End If
                strp = ","
                res = splitup_line_simple(valc, strp, 3, p_outstr, True, False, False, False, "", False, False, False)
                If InStr(1, dataval, p_outstr(1), CompareMethod.Text) > 0 Then
                    adm_format_value_obj = p_outstr(2)
                Else
                    adm_format_value_obj = p_outstr(3)
                End If
            Case "wordafter"
                adm_format_value_obj = ""


                n = InStr(1, dataval, valc, CompareMethod.Text)

                If n > 0 Then
                    ' Takes the text after the marker, turns CRLFs into spaces and keeps up to and
                    ' including the first space, so the returned word keeps that trailing space.
                    valc = Trim(Mid(dataval, n + Len(valc)))
                    valc = Replace(valc, vbCrLf, " ")
                    n = InStr(valc, " ")
                    If n > 0 Then
                        adm_format_value_obj = Microsoft.VisualBasic.Left(valc, n)
                    Else
                        adm_format_value_obj = valc
                    End If
                End If
            Case "getparm"  'to get values from bompp

                adm_format_value_obj = ""
                ' Looks for "name=" case-insensitively and returns the value up to and including
                ' the next space, so getparm(size) on "x size=10 y" gives "10 ".
                n = InStr(1, dataval, valc & "=", CompareMethod.Text)
                If n > 0 Then
                    valc = Trim(Mid(dataval, n + Len(valc) + 1))
                    n = InStr(valc, " ")

                    If n > 0 Then
                        adm_format_value_obj = Microsoft.VisualBasic.Left(valc, n)
                    Else
                        adm_format_value_obj = valc
                    End If
                End If
            Case "ifbit"
                strp = ","
                ' The argument is ifbit(mask,yes,no). The result starts as "0", or the no text if
                ' one is given, and becomes "1" or the yes text only when every bit of the mask is
                ' set in the value.
                res = splitup_line_simple(valc, strp, 3, p_outstr, True, False, False, False, "", False, False, False)
                valnum_int = Val(p_outstr(1))

                adm_format_value_obj = "0"
                If Len(p_outstr(3)) > 0 Then
                    adm_format_value_obj = p_outstr(3)
                End If
                If valnum_int > 0 Then
                    ' For example, ifbit(4) on "12" gives "1", since 12 And 4 = 4. A non-numeric
                    ' value makes CLng fail and ends in err_rtn.
                    If (CLng(dataval) And valnum_int) = valnum_int Then
                        adm_format_value_obj = "1"
                        If Len(p_outstr(2)) > 0 Then adm_format_value_obj = p_outstr(2)
                    End If

                End If
            Case "ifeq"
                ' Compares the whole value to the argument case-insensitively and returns "1" or
                ' "0".
                If StrComp(dataval, valc, CompareMethod.Text) = 0 Then
                    adm_format_value_obj = "1"
                Else
                    adm_format_value_obj = "0"
                End If
            Case "ifin"
                strp = ","
                ' Returns "1" if the value equals any comma-separated item in any case, otherwise
                ' "0".
                res = splitup_line_simple(valc, strp, 20, p_outstr, True, False, False, False, "", False, False, False)
                adm_format_value_obj = "0"
                For jj = 1 To res
                    If StrComp(p_outstr(jj), dataval, CompareMethod.Text) = 0 Then
                        adm_format_value_obj = "1"
                        Exit For

                    End If
                Next jj

            Case "if"

                ' The argument is if(op,value). An empty dataval or an unrecognised op gives "0".
                res_bool = False
                adm_format_value_obj = "0"
                If dataval = "" Then Exit Function
                strp = ","
                split_two(valc, strp, e1s, e2s, True)

                ' ge, gt, lt and le compare numerically through Val, so non-numeric text counts as
                ' 0; eq and ne compare the raw text case-insensitively. For example, if(gt,100) on
                ' "150" gives "1".
                valnum_double = Val(dataval)
                Select Case e1s
                    Case "ge"
                        res_bool = valnum_double >= Val(e2s)
                    Case "gt"
                        res_bool = valnum_double > Val(e2s)
                    Case "lt"
                        res_bool = valnum_double < Val(e2s)
                    Case "le"
                        res_bool = valnum_double <= Val(e2s)
                    Case "eq"
                        res_bool = StrComp(dataval, e2s, CompareMethod.Text) = 0
                    Case "ne"
                        res_bool = StrComp(dataval, e2s, CompareMethod.Text) <> 0
                End Select

                If res_bool Then
                    adm_format_value_obj = "1"
                End If
            Case "chalter" 'This is used for when you have something
                'like create or alter and you want to use create to
                'alter something. it simply changes the create to
                'alter and leaves the rest the same
                n = InStr(1, dataval, "create ", CompareMethod.Text)
                ' Any text before the first "create " is dropped and n+7 skips the keyword itself,
                ' so "  CREATE VIEW v" gives "alter VIEW v".
                If n = 0 Then
                    adm_format_value_obj = dataval
                Else
                    adm_format_value_obj = "alter " & Mid(dataval, n + 7)
                End If
            Case "schema"
                '5.4.2013
                n = findstring(dataval, 1, outlen, ".", False, "", False, "", False, False)
                If n > 0 Then
                    adm_format_value_obj = Microsoft.VisualBasic.Left(dataval, n - 1)
                Else


                    adm_format_value_obj = dataval
                End If
            Case "oraproc2"
                p = " "  'takes ora proc name from create statement
                ' The leading space lets a keyword at the very start match " IS " or " AS ". The
                ' later of the two matches wins, and the result is the original text from that
                ' offset +3; if neither is found, the value is returned unchanged.
                xx = p & clean_text2(dataval, 0)
                m = findstring(xx, 1, outlen, " IS ", True, "", False, "", False, True)
                n = findstring(xx, 1, outlen, " AS ", True, "", False, "", False, True)
                If n > m Then m = n
                If m > 0 Then
                    adm_format_value_obj = Mid(dataval, m + 3)

                End If

            Case "oraproc" 'takes ora proc name from create statement
                ' Skips the first word, which ends at a space or LF, then keeps the text from the
                ' next space, "(" or LF. A trailing CR and LF left at the start are removed.
                xx = Trim(dataval)

                strp = " " & vbLf
                ' If no separator is found, m is 0, and Mid from 1 keeps the whole trimmed text.
                m = instr_any(xx, strp, 1, res)
                xx = Trim(Mid(xx, m + 1))
                strp = " (" & vbLf
                m = instr_any(xx, strp, 1, res)
                If m > 0 Then xx = Trim(Mid(xx, m))
                If Left(xx, 1) = vbCr Then xx = Mid(xx, 2)
                If Left(xx, 1) = vbLf Then xx = Mid(xx, 2)
                adm_format_value_obj = xx
            Case "proctext"
                ' Same as "oraproc" but skips two words before searching for the space, "(" or LF.
                ' When the last search finds nothing, Mid with start 0 raises an error that goes
                ' to err_rtn.
                xx = Trim(dataval)
                strp = " " & vbLf
                m = instr_any(xx, strp, 1, res)
                xx = Trim(Mid(xx, m + 1))
                strp = " " & vbLf
                m = instr_any(xx, strp, 1, res)
                xx = Trim(Mid(xx, m + 1))
                strp = " (" & vbLf
                m = instr_any(xx, strp, 1, res)
                xx = Trim(Mid(xx, m))
                If Left(xx, 1) = vbCr Then xx = Mid(xx, 2)
                If Left(xx, 1) = vbLf Then xx = Mid(xx, 2)
                adm_format_value_obj = xx

            Case "trigtext"
                ' Returns the value unchanged unless a "for" followed by "each" is found. Each
                ' earlier "for" makes the loop jump back and search the remaining text.
                adm_format_value_obj = dataval
                xx = Trim(dataval)
line100:
                n = InStr(1, xx, "for ", CompareMethod.Text)
                If n = 0 Then Exit Function
                xx = Trim(Mid(xx, n + 4))
                If LCase(Left(xx, 5)) <> "each " Then GoTo line100
                xx = Trim(Mid(xx, 6))
                ' An optional "row" or "statement" after FOR EACH is skipped, so "... FOR EACH ROW
                ' BEGIN x END" gives "BEGIN x END".
                If LCase(Left(xx, 3)) = "row" Then
                    xx = Trim(Mid(xx, 4))
                ElseIf LCase(Left(xx, 9)) = "statement" Then

                    xx = Trim(Mid(xx, 10))
                End If

                If Left(xx, 1) = vbCr Then xx = Mid(xx, 2)
                If Left(xx, 1) = vbLf Then xx = Mid(xx, 2)
                adm_format_value_obj = Trim(xx)
            Case "repc" 'this changes a "," delim on the screen to a * before putting in table
                ' Turns screen commas into "*" before the value is stored, so "a,b" becomes "a*b".
                adm_format_value_obj = Replace(dataval, ",", "*")
            Case "dec"
                ' Turns a decimal comma into a point, so "3,5" becomes "3.5"; "dec1" also maps
                ' "-1" to an empty string.
                adm_format_value_obj = Replace(dataval, ",", ".")
            Case "dec1"
                adm_format_value_obj = Replace(dataval, ",", ".")
                If adm_format_value_obj = "-1" Then adm_format_value_obj = "" 'ml sql for null
            Case "as400text"

                ' Turns each tab into CRLF.
                adm_format_value_obj = Replace(dataval, vbTab, vbCrLf)
            Case "todate"
                ' Converts only when the first four characters are numeric; other values pass
                ' through unchanged.
                If IsNumeric(Left(dataval, 4)) Then
                    adm_format_value_obj = format_date_todate(db, dataval, True)
                Else
                    adm_format_value_obj = dataval
                End If


            Case "size"
                ' Numeric values go to format_column_length as a Double; anything else is returned
                ' as it was.
                If IsNumeric(dataval) Then
                    valnum_double = Val(dataval)
                    adm_format_value_obj = format_column_length(valnum_double)
                Else
                    adm_format_value_obj = dataval

                End If
            Case "mdesc"

                ' Keeps the text before "InnoDB", trimmed and with a trailing ";" removed; without
                ' "InnoDB" the value is unchanged. The ByRef dataval is overwritten here.
                charpos = InStr(dataval, "InnoDB")
                If charpos > 0 Then
                    dataval = Trim(Left(dataval, charpos - 1))

                    adm_format_value_obj = remove_last_char(dataval, ";")

                End If
            Case "ascii"
                xx = dataval
                ' After the EBCDIC translation, everything from the first Chr(0) onward is
                ' dropped.
                adm_format_value_obj = Translate_EBCDIC_Ascii(xx, True)

                adm_format_value_obj = text_before(adm_format_value_obj, Chr(0))

            Case "trimsemi"
                strp = RTrim(dataval)
                adm_format_value_obj = remove_last_char(strp, ";")
            Case "secstotime"
                ' Negative values are made positive. For example, 3725 gives hrs 1 and 125 left,
                ' then min 2 and 5 left, which is "1 hrs 02 mins 05 secs"; 125 gives "2 mins 5
                ' secs". Fractional seconds are kept.
                valnum_double = Val(dataval)
                If valnum_double < 0 Then valnum_double = System.Math.Abs(valnum_double)
                hrs = Int(valnum_double / 3600)
                valnum_double = valnum_double - hrs * 3600

                min = Int(valnum_double / 60)
                valnum_double = valnum_double - min * 60

                If hrs = 0 And min = 0 Then
                    adm_format_value_obj = valnum_double & " secs"
                ElseIf hrs = 0 Then
                    adm_format_value_obj = min & " mins " & valnum_double & " secs"
                Else
                    ' Minutes and seconds are zero-padded to two digits only when hours are shown.
                    adm_format_value_obj = hrs & " hrs " & VB6.Format(min, "00") & " mins " & VB6.Format(valnum_double, "00") & " secs"
                End If
            Case "tstotime"
                ' Dots become colons, a "-" in position 11 between the date and time parts becomes
                ' a space, and the text is cut to 19 characters before the IsDate test. An
                ' unparseable value returns the original input, since the result was set before
                ' these edits.
                dataval = Replace(dataval, ".", ":")
                If Mid(dataval, 11, 1) = "-" Then Mid(dataval, 11, 1) = " "
                dataval = Microsoft.VisualBasic.Left(dataval, 19)
                If IsDate(dataval) Then
                    dataval_dt = CDate(dataval)
                    adm_format_value_obj = dataval_dt.ToString("HH:mm:ss")
                    ' Only the day of the month is compared with today's, and the day and month
                    ' are appended when they differ.
                    If DateAndTime.Day(dataval_dt) <> DateAndTime.Day(Now) Then
                        adm_format_value_obj = adm_format_value_obj & " (" & dataval_dt.ToString("dd MMM") & ")"


                    End If
                End If
            Case "perc"
                ' An empty value stays empty instead of becoming "%".
                If dataval <> "" Then adm_format_value_obj = dataval & "%"
            Case "tabname"
                n = findstring(dataval, 1, outlen, ".", False, "", False, "", False, False)
                If n > 0 Then
                    adm_format_value_obj = Mid(dataval, n + 1)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "db2proc"
                ' Looks for "Begin". When the last non-blank before it is ":", the text is treated
                ' as a labelled block, and the start moves back to the label's preceding space or
                ' LF, whichever is later. For example, "... P1: BEGIN x" gives text starting at
                ' the label.
                n = findstring(dataval, 1, outlen, "Begin", True, "", False, "", False, True)
                If n > 0 Then
                    m = findnb(dataval, n - 1, -1, True)
                    If m > 0 Then xx = Mid(dataval, m, 1) Else xx = ""

                    If xx = ":" Then
                        m = findnb(dataval, m - 1, -1, True)
                        n = InStrRev(dataval, " ", m)
                        charpos = InStrRev(dataval, vbLf, m)
                        If charpos > n Then
                            n = charpos + 1
                        End If
                    End If
                End If
                If n > 0 Then
                    adm_format_value_obj = Mid(dataval, n)
                Else
                    adm_format_value_obj = dataval
                End If
            Case "between"
                strp = ","
                ' The argument is between(start,end), and both words are searched with a space on
                ' each side in the cleaned text. n+Len+2 then skips the start word and its two
                ' spaces.
                res = splitup_line_simple(valc, strp, 2, p_outstr, True, True, False, False, "", False, False, False)
                strp = clean_text(dataval, 0)
                e1v = " " & p_outstr(1) & " "
                adm_format_value_obj = ""
                n = findstring(strp, 1, outlen, e1v, False, "", False, "", False, True)
                If n > 0 Then
                    e1v = " " & p_outstr(2) & " "
                    m = findstring(strp, 1, outlen, e1v, False, "", False, "", False, True)
                    ' With between(on,for), "x on tab1 for each" puts n at 2 and m at 10, then n
                    ' becomes 6, and Mid(dataval,6,4) gives "tab1". The end word must come after
                    ' the start word, otherwise the result is empty.
                    If m > 0 And (m > n) Then
                        n = n + Len(p_outstr(1)) + 2
                        adm_format_value_obj = Trim(Mid(dataval, n, m - n))
                    End If
                End If
            Case "sqlmxuser"
                If IsNumeric(dataval) Then
                    valnum_double = CDbl(dataval)
                    ' Splits a number into its value divided by 256 and its remainder, so 1029
                    ' gives "[4,5]". Non-numeric input is returned unchanged.
                    valnum_int = Int(Val(valnum_double) / 256)
                    'this puts ints together
                    adm_format_value_obj = "[" & valnum_int & ","
                    valnum_int = valnum_double Mod 256
                    adm_format_value_obj = adm_format_value_obj & valnum_int & "]"

                End If
            Case "db2trigcols"

                strp = clean_text(dataval, 0)
                p = " of "
                adm_format_value_obj = ""

                ' Finds " of ", as in UPDATE OF. If the word before it is "instead", the search
                ' repeats after it, so INSTEAD OF is skipped.
                n = findstring(strp, 1, outlen, p, False, "", False, "", False, True)
                If n > 0 Then
                    If LCase(prevword(strp, CInt(n), valnum_int, False)) = "instead" Then
                        n = findstring(strp, n + 4, outlen, p, False, "", False, "", False, True)
                    End If
                End If

                If n > 0 Then
                    p = " on "
                    m = findstring(strp, 1, outlen, p, False, "", False, "", False, True)
                    If m > 0 And (m > n) Then
                        ' Skips " of " and returns the text up to " on ", so "AFTER UPDATE OF c1,
                        ' c2 ON t" gives "c1, c2".
                        n = n + 4
                        adm_format_value_obj = Trim(Mid(dataval, n, m - n))
                    End If

                End If

            Case "mult"
                ' Both operands must be numeric or the value passes through unchanged; the product
                ' is computed as a Long.
                If IsNumeric(dataval) And IsNumeric(valc) Then
                    valnum_long = CLng(dataval) * CLng(valc)
                    adm_format_value_obj = valnum_long.ToString
                End If
            Case "div"
                If IsNumeric(dataval) And IsNumeric(valc) Then
                    ' "/" divides as floating point, and the assignment to Long rounds to the
                    ' nearest value with ties to even, so 7/2 gives 4 and 5/2 gives 2.
                    valnum_long = (CLng(dataval)) / CLng(valc)
                    adm_format_value_obj = valnum_long.ToString
                End If
            Case "mqt" 'takes select of materialized query table
                ' Finds the AS keyword followed by a space or "(" and returns the bracketed text
                ' after it; if that is empty, the whole value is returned.
                n = findstring(dataval, 1, outlen, " AS ", True, "", False, "", False, True)

                If n = 0 Then
                    n = findstring(dataval, 1, outlen, " AS(", True, "", False, "", False, True)

                End If
                If n > 0 Then

                    valc = text_between_brak(dataval, n)
                    adm_format_value_obj = valc
                    If adm_format_value_obj <> "" Then Exit Function

                End If

                adm_format_value_obj = dataval

            Case "formatsql"
                fmtc = ""


                ' format_sql gets an empty fmtc, and an empty result falls back to the original
                ' text.
                adm_format_value_obj = format_sql(db, dataval, fmtc, False)
                If adm_format_value_obj = "" Then
                    adm_format_value_obj = dataval
                End If
            Case "startswith"
                ' Case-insensitive prefix test whose numeric 1 or 0 is turned into "1" or "0".
                ' This rule needs a bracketed argument, because an unset valc makes ToLower raise
                ' an error.
                If dataval.ToLower.StartsWith(valc.ToLower) Then
                    adm_format_value_obj = 1
                Else
                    adm_format_value_obj = 0
                End If
            Case "iswords"
                xx = clean_text(dataval, 100)
                ' The cleaned value's words are matched by position against the comma list, and
                ' every listed word must match in any case. Extra words in the value are ignored,
                ' so iswords(create,or,replace) on "CREATE OR REPLACE VIEW v" gives 1.
                cunits = splitup_line_coll(xx, " ", True, False, False, "", False, False, False, False)
                cess = splitup_line_coll(valc, ",", True, False, False, "", False, False, False, False)
                For ii = 1 To cess.Count
                    If ii <= cunits.Count Then
                        If LCase(cess(ii).ToString()) <> LCase(cunits(ii).ToString()) Then
                            adm_format_value_obj = 0
                            Exit Function
                        End If
                    Else
                        adm_format_value_obj = 0
                        Exit Function
                    End If
                Next

                ' An empty list gives 0 rather than a vacuous match.
                If cess.Count > 0 Then
                    adm_format_value_obj = 1
                Else
                    adm_format_value_obj = 0

                End If

            Case "left" 'takes first characters from a string
                ' A zero, negative or non-numeric count gives an empty string; left(3) on "abcdef"
                ' gives "abc".
                n = Val(valc)
                If n > 0 Then
                    adm_format_value_obj = Microsoft.VisualBasic.Left(dataval, n)
                Else
                    adm_format_value_obj = ""
                End If
            Case "trim"
                adm_format_value_obj = Trim(dataval)
            Case Else
                ' An unknown rule name leaves the value unchanged and is traced only when dbug is
                ' set.
                If dbug Then
                    mod_trace("adm_format", "invalid function " & fmt, "", "", "", "", "", "", "")
                End If
        End Select


        Exit Function


err_rtn:
        ' Reports the error with "value;fmt" as context, then returns whatever result was assigned
        ' before the failure, which is the input when no branch had assigned one yet.
        err_msg_simple("adm_format", Err.Description, dataval & ";" & fmt)

    End Function
End Module
