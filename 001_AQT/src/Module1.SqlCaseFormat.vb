' Applies administrator-fixed options, sets form background colours, records trial registration
' data, maps column type names between database groups and lays out CASE expressions in SQL text.
' Fixed options arrive as one settings string of name=value entries; each recognised entry writes
' a value into the shared opt object and usually sets its locked flag. convert_coltype turns a
' source type name into a numeric code and looks that code up in the target group, stepping
' through fallback codes until a name is found. format_sql_col decides how a select-list column is
' laid out: CASE expressions, bare or in parentheses, go to format_sql_case, and parenthesised
' subqueries go to format_sql_select with a deeper indent.
Option Strict Off
Option Explicit On

Imports System
Imports aqtdbinterface
Imports Xceed.Grid
Imports Xceed.Chart
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Imports Syncfusion.XlsIO

Partial Module Module1

    Public Sub set_options_fixed_new()

        Dim temp1 As String
        Dim col_op As Collection

        Try
            Dim optNum As Short = 0

            Dim optname As String = ""
            Dim optval As String = ""

            ' An empty setting means nothing is fixed, so every option keeps its current value and
            ' lock state.
            opt.fixed_options = Get_Setting(SETTINGS, "FixedOptions", "", True, True)

            If opt.fixed_options = "" Then
                Exit Sub
            End If

            col_op = splitup_line_coll(opt.fixed_options, ";", True, False, False, "", False, False, False, False)

            ' Each entry is split into a name and a value around "="; names are lower-cased below,
            ' so matching ignores case.
            For Each temp1 In col_op

                split_two(temp1, "=", optname, optval, True)

                Select Case LCase(optname)

                    Case "maxrows"
                        opt.maxrows.value = Val(optval)

                        ' Three exact values are remapped before clamping; for example
                        ' maxrows=100000 is stored as 9998.
                        Select Case opt.maxrows.value
                            Case 10000
                                opt.maxrows.value = 9999
                            Case 100000
                                opt.maxrows.value = 9998
                            Case 10000000
                                opt.maxrows.value = 9997
                        End Select

                        ' Unless regtype is "R" or "X", a limit of 0 or one above EVALROWS becomes
                        ' EVALROWS, so maxrows=0 yields EVALROWS rather than unlimited.
                        If regtype <> "R" And regtype <> "X" Then
                            If opt.maxrows.value = 0 Or opt.maxrows.value > EVALROWS Then
                                opt.maxrows.value = EVALROWS
                            End If
                        End If

                        opt.maxrows.locked = True

                    ' Unlike most entries here, ur and autocommit set only the value and leave the
                    ' option unlocked.
                    Case "ur"
                        opt.uncommitted_read.value = is_yes(optval)

                    Case "safe"
                        opt.safemode.value = is_yes(optval)
                        opt.safemode.locked = True

                    Case "getmore"
                        opt.allow_more_rows.value = is_yes(optval)

                        ' Outside regtype "R" or "X" this option is forced off and still locked,
                        ' whatever the entry says.
                        If regtype <> "R" And regtype <> "X" Then
                            opt.allow_more_rows.value = False
                        End If

                        opt.allow_more_rows.locked = True

                    Case "lobs"
                        opt.blob_showblob.value = IIf(is_yes(optval), True, False)
                        opt.blob_showblob.locked = True

                    Case "edcheck"
                        opt.edit_check_number.value = IIf(is_yes(optval), True, False)
                        opt.edit_check_number.locked = True

                    Case "discint"
                        opt.discint.value = Val(optval)
                        opt.discint.locked = True

                    Case "audit_on"
                        opt.audit_on.value = is_yes(optval)
                        opt.audit_on.locked = True

                    Case "audit_dir"
                        opt.audit_dir.value = optval
                        opt.audit_dir.locked = True

                    Case "audit_filename"
                        opt.audit_file.value = optval
                        opt.audit_file.locked = True

                    Case "audit_sepfiles"
                        opt.audit_date.value = is_yes(optval)
                        opt.audit_date.locked = True

                    Case "audit_select"
                        opt.audit_sels.value = is_yes(optval)
                        opt.audit_sels.locked = True

                    Case "audit_results"
                        opt.audit_results.value = is_yes(optval)
                        opt.audit_results.locked = True

                    Case "audit_maxrows"
                        ' CLng throws on non-numeric text, while Val above yields 0; a throw ends
                        ' the loop through the Catch, so later entries are not applied and earlier
                        ' ones stay.
                        opt.audit_rows.value = CLng(optval)
                        opt.audit_rows.locked = True

                    Case "audit_maxrowlen"
                        opt.audit_Width.value = CLng(optval)
                        opt.audit_Width.locked = True

                    Case "autocommit"
                        opt.autocommit.value = is_yes(optval)

                    Case Else
                        ' Unknown names are ignored, and are traced only when dbug is set.
                        If dbug Then mod_trace("FixedOptions", "invalid option", optname, "", "", "", "", "", "")

                End Select

            Next

        Catch ex As Exception

            err_msg_simple("Code > set_options_fixed_new: ", ex.Message, "")

        End Try


    End Sub

    Public Sub set_backcolor(ByVal f As Form, Optional ByVal db As AQTDatabase = Nothing)

        Try
            ' Any error is swallowed, so the form keeps its current colour.
            f.BackColor = opt.backcolor(db)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub set_trial_days(ByRef daydiff As Short, Optional ByRef keyval As String = "")

        Dim date1 As Date
        Dim datestr As String
        Dim temp4 As String
        Dim zero As Short

        ' With no key passed, one is generated from the date daydiff days before today; daydiff 5
        ' uses the date five days back.
        If keyval = "" Then

            date1 = DateAdd(DateInterval.Day, daydiff * -1, Today)
            datestr = VB6.Format(date1, "000000")
            zero = 0

            keyval = gen_key_date(datestr, zero)

        End If

        temp4 = wintempdir & "crq7172.tmp"

        regtdays = daydiff

        ' The evaluation name and key are stored, the hash entries are cleared, and the same
        ' values go into the regname, regkey and reghash globals.
        Save_Registration_Key("Name4", EVALUATION)
        Save_Registration_Key("Key4", keyval)
        Save_Registration_Key("Keyh", "")
        Save_Registration_Key("KeyA", "")

        regname = EVALUATION
        regkey = keyval
        reghash = ""

        ' The key is also written to a file in wintempdir, and SetFileSystem is then run on that
        ' file.
        save_file(temp4, keyval, False, True, False, False, False, False)

        SetFileSystem(temp4)

    End Sub

    Public Function convert_coltype(ByRef from_grp As AQTDBGroup, ByRef to_grp As AQTDBGroup, ByRef from_type As String) As String

        Dim temp1 As String
        Dim convty As Short
        Dim i As Short
        Dim coltype_str As String = from_type
        Dim temps As Short

        ' A missing group, or the same group on both sides, returns the type text unchanged.
        If from_grp Is Nothing Or to_grp Is Nothing Then
            Return coltype_str
        End If

        If Object.Equals(from_grp, to_grp) Then
            Return coltype_str
        End If

        ' A code of 0 means the source type has no known code, so the original text is returned.
        convty = col_type_rev(from_grp, from_type, True)

        If convty = 0 Then
            coltype_str = from_type
            Return coltype_str
        End If

        temp1 = col_type(to_grp, convty, False)

        ' Numeric text from col_type is treated as "no name for this code" in the target group,
        ' which triggers the fallback loop.
        If IsNumeric(temp1) = False Then
            coltype_str = temp1
            Return coltype_str
        End If

        i = 0

        ' Each pass swaps the code for a fallback and retries; codes with no listed fallback go to
        ' 1. Some fallbacks form cycles, such as 2 and 3, so the pass counter stops them: starting
        ' at 5 the codes go 4, 3, 2, 3, 2, 3, and on the sixth pass the result becomes the
        ' unknown-datatype marker.
        Do While IsNumeric(temp1) = True

            i = i + 1
            temps = convty

            If temps = -99 Then
                convty = -1
            ElseIf temps = -98 Then
                convty = -4
            ElseIf temps = -10 Then
                convty = -1
            ElseIf temps = -9 Then
                convty = 12
            ElseIf temps = -8 Then
                convty = 1
            ElseIf temps = -7 Then
                convty = 5
            ElseIf temps = -6 Then
                convty = 5
            ElseIf temps = -5 Then
                convty = 3
            ElseIf temps = -2 Then
                convty = -3
            ElseIf temps = 2 Then
                convty = 3
            ElseIf temps = 3 Then
                convty = 2
            ElseIf temps = 4 Then
                convty = 3
            ElseIf temps = 5 Then
                convty = 4
            ElseIf temps = 7 Then
                convty = 8
            ElseIf temps = 8 Then
                convty = 7
            ElseIf temps = 9 Then
                convty = 11
            ElseIf temps = 10 Then
                convty = 11
            ElseIf temps = 91 Then
                convty = 9
            ElseIf temps = 92 Then
                convty = 10
            ElseIf temps = 93 Then
                convty = 11
            Else
                convty = 1
            End If

            temp1 = col_type(to_grp, convty, False)

            If IsNumeric(temp1) = True Then
                ' Code 1 is checked before the pass limit, so falling back to 1 without a target
                ' name always ends as "CHARACTER".
                If convty = 1 Then
                    temp1 = "CHARACTER"
                ElseIf i > 5 Then
                    temp1 = "/*Unknown datatype*/" & from_type
                End If
            End If

        Loop

        coltype_str = temp1

        convert_coltype = coltype_str

    End Function

    ''' <summary>
    ''' Returns the full type text of the given column, or an empty string unless both numbers are
    ''' positive.
    ''' </summary>
    Public Function unused_format_col_type_colinfo(ByRef slotno As Short, ByRef colno As Short) As String

        Dim temp1 As String = ""

        If slotno > 0 And colno > 0 Then
            Dim coltmp As column_type
            coltmp = tabinfo(slotno).cols(colno)
            temp1 = coltmp.typefull
        End If


        unused_format_col_type_colinfo = temp1
    End Function

    ''' <summary>
    ''' Copies the SQL one character at a time and starts a new line before each WHEN, ELSE and END
    ''' of a CASE, tracking nesting up to five levels. Block and line comments are dropped from the
    ''' result.
    ''' </summary>
    Public Function format_sql_case(ByRef casesql As String, ByRef indent As Short) As String

        Dim char1 As String
        Dim caseind As Short
        Dim incomment As Boolean
        Dim instring As Boolean
        Dim inquote As Boolean
        ' Entries 1 to 5 hold the line indent for each nesting level; level 1 is the caller's
        ' indent and entry 0 stays 0.
        Dim indent_no(5) As Short
        Dim indstr As String

        Dim inline_comm As Boolean

        indstr = ""
        caseind = 0

        Dim quoted As Boolean = False

        Dim locf As Integer = 0

        inline_comm = False

        Dim fromstr As String = ""

        Dim string2 As String
        Dim cnt1 As Integer

        ' The trailing space lets a keyword at the very end, such as a closing "end", still match
        ' its "end " test.
        string2 = clean_text3(casesql, 0, True) & " "

        indent_no(1) = indent

        For cnt1 = 1 To Len(string2)

            char1 = Mid(string2, cnt1, 1)
            ' quoted is always True here, so every character that is not skipped as comment is
            ' appended.
            quoted = True

            ' Inside a string or quoted identifier only the closing quote is looked for, so the
            ' characters are copied exactly, tabs included.
            If instring Then

                If char1 = "'" Then
                    instring = False
                End If

            ElseIf inquote Then

                If char1 = """" Then
                    inquote = False
                End If

            Else

                If instring = False And inquote = False Then

                    If Mid(string2, cnt1, 2) = "/*" Then
                        incomment = True
                    End If

                    If cnt1 > 2 Then
                        If Mid(string2, cnt1 - 2, 2) = "*/" Then
                            incomment = False
                        End If
                    End If

                End If

                If instring = False And inquote = False Then

                    If Mid(string2, cnt1, 2) = "--" Then
                        inline_comm = True
                    End If

                    ' A "--" comment ends one character after CR LF, so the line break is dropped
                    ' along with the comment text.
                    If cnt1 > 2 Then
                        If Mid(string2, cnt1 - 2, 2) = vbNewLine Then
                            inline_comm = False
                        End If
                    End If

                End If

                If incomment Or inline_comm Then
                    GoTo getnext
                End If

                Select Case char1

                    Case "'"
                        If incomment = False Then
                            instring = True
                        End If

                    Case """"
                        If incomment = False Then
                            inquote = True
                        End If

                    ' Outside quotes, tabs and line breaks become spaces, so the line breaks added
                    ' here are the only ones in the result.
                    Case vbTab, vbCr, vbLf
                        char1 = " "

                End Select

                ' Keywords match without regard to case, only at the start of a word and only
                ' when followed by a space. Text inside quotes never reaches this test.
                If cnt1 > 1 AndAlso (Char.IsLetterOrDigit(string2, cnt1 - 2) OrElse Mid(string2, cnt1 - 1, 1) = "_") Then

                ElseIf StrComp(Mid(string2, cnt1, 5), "case ", CompareMethod.Text) = 0 Then

                    ' For nested CASE levels the indent is the current column on the output line,
                    ' given as the characters after the last CR LF; if that line so far is 21
                    ' characters, the inner level indents by 21.
                    caseind = caseind + 1

                    If caseind > 1 And caseind <= 5 Then
                        locf = InStrRev(indstr, vbNewLine)
                        indent_no(caseind) = Len(indstr) - locf - 1
                    End If

                    ' The level index is clamped, so nesting beyond five levels reuses the level-5
                    ' indent.
                    fromstr = vbNewLine & Space(indent_no(Math.Max(0, Math.Min(5, caseind))))

                ElseIf StrComp(Mid(string2, cnt1, 5), "when ", CompareMethod.Text) = 0 Then
                    ' WHEN and ELSE start a new line five spaces further in than their CASE level.
                    indstr = indstr & fromstr & Space(5)

                ElseIf StrComp(Mid(string2, cnt1, 5), "else ", CompareMethod.Text) = 0 Then
                    indstr = indstr & fromstr & Space(5)

                ElseIf StrComp(Mid(string2, cnt1, 4), "end ", CompareMethod.Text) = 0 Then

                    ' END returns to the level's indent; after the outermost END, later keywords
                    ' fall back to the caller's indent.
                    indstr = indstr & fromstr
                    caseind = caseind - 1

                    If caseind > 0 And caseind <= 5 Then
                        fromstr = vbNewLine & Space(indent_no(caseind))
                    Else
                        fromstr = vbNewLine & Space(indent)
                    End If

                End If

            End If

            If quoted Then
                indstr = indstr & char1
            End If

getnext:

        Next cnt1

        ' RTrim removes the space appended at the start, along with any other trailing spaces.
        format_sql_case = RTrim(indstr)

    End Function

    Public Function format_sql_col(ByRef colsql As String, ByRef indent As Short, ByVal db As AQTDatabase, ByVal sindent As Short) As String

        Dim temp3 As String
        Dim slen As String
        Dim is_case As Boolean
        Dim trscol As String = Trim(colsql)
        Dim locs As String
        Dim locs_num As Double

        temp3 = colsql

        ' A column wrapped in parentheses counts as CASE when its inner text starts with "case";
        ' no following space is required here.
        If trscol.StartsWith("(") And trscol.EndsWith(")") Then

            locs = Mid(trscol, 2, Len(trscol) - 2).Trim
            If locs.ToLower.StartsWith("case") Then
                is_case = True
            End If

        End If

        If StrComp(Left(trscol, 5), "case ", CompareMethod.Text) = 0 Or is_case Then
            temp3 = format_sql_case(colsql, indent)

        ElseIf Left(trscol, 1) = "(" Then

            ' For a parenthesised subquery, findstring's result is read as the position of the
            ' closing parenthesis. The text between the parentheses is laid out by
            ' format_sql_select ten columns deeper than sindent, and the text from that position
            ' onward is appended.
            If IsSelect(trscol, 2) Then

                slen = findstring(trscol, 2, outlen, ")", True, "", False, "", False, False)

                ' CDbl throws if findstring returns text that is not numeric.
                locs_num = CDbl(slen)

                If locs_num > 2 Then

                    locs = Trim(Mid(trscol, 2, CInt(locs_num - 2)))
                    temp3 = "(" & format_sql_select(db, locs, sindent + 10, False)
                    temp3 = temp3 & Mid(trscol, CInt(slen))
                End If
            End If

        End If


        ' Any other column, or a subquery whose closing position is 2 or less, is returned as
        ' given and is not trimmed.
        format_sql_col = temp3

    End Function

End Module
