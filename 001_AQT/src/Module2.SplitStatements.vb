' Splits a SQL script into separate statements at a delimiter, and adds small helpers for comment
' stripping, file timestamps and the wait cursor. SplitSQLIntoStmts moves a start position through
' the text and asks ScanForDelim for the next delimiter from there. It keeps the trimmed,
' non-empty text between delimiters. ScanForDelim steps over quoted strings and comments, so
' delimiters inside them do not split the text. Positions are one-based, as with Mid and InStr.
Partial Module Module2
    Private Class OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Class
    Public Class SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Boolean
    End Class
    ''' <summary>
    ''' Example with delim ';' and text 'select 1; select 2;': the first scan returns 9, giving
    ''' 'select 1' and spos 10. The second scan returns 19, giving 'select 2' after trimming and
    ''' spos 20. The third scan starts past the end and returns 0, and the empty remainder is
    ''' dropped.
    ''' </summary>
    Public Function SplitSQLIntoStmts(ByVal sqltext As String, ByVal db As AQTDatabase, ByRef delim As String) As Collection

        Dim doing_string As Boolean
        Dim line As String
        Dim i, l, delpos, spos As Integer
        Dim making_stmt As Boolean
        Dim in_comment, stmt_start_line As Short
        Dim stmt_str As String
        Dim temp_col As Collection

        Try

            temp_col = New Collection
            line = ""
            doing_string = False
            i = 0
            stmt_str = ""
            l = 0
            stmt_start_line = 0
            words_count = 0
            in_comment = 0

            spos = 1
            making_stmt = False

            ' spos is the starting position of scan
            i = 1

            ' First, find all occurances of delimiter

            Do Until (making_stmt = True) And (Len(line) = 0)

                ' scan for delim
                delpos = ScanForDelim(db, sqltext, delim, spos)
                ' A -1 means iscomment judged the text a comment; it is handled like no delimiter,
                ' so the rest of the text becomes one statement.
                If (delpos = -1) Then delpos = 0

                If (delpos = 0) Then
                    stmt_str = Mid(sqltext, spos)
                Else

                    ' Length delpos - spos stops just before the delimiter.
                    stmt_str = Mid(sqltext, spos, delpos - spos)
                End If


                stmt_str = Trim(stmt_str)


                If (stmt_str <> "") Then
                    temp_col.Add(stmt_str)
                End If

                ' The loop ends only here. Otherwise spos skips the whole delimiter, which may be
                ' longer than one character, as with 'go'.
                If (delpos = 0) Then Exit Do
                spos = delpos + Len(delim)

            Loop


        Catch ex As Exception
            ' After an exception, the statements gathered so far are still returned.
            err_msg_simple("SplitSQLIntoStmts", ex.Message, "")
        End Try

        Return temp_col
    End Function

    Public Function GetOneSQLStmt(ByVal lines As Collection, ByRef db As AQTDatabase, ByVal delim As String, ByRef spos As Integer, ByRef remove_comments_from_sql As Boolean, ByRef nomore As Boolean, ByRef line_no As Integer, ByRef start_line As Integer) As String


        ' note that spos in passed byREF!

        Return ""
    End Function

    ''' <summary>
    ''' There is no quote tracking, so '--' inside a string literal also cuts the line. 'a -- b'
    ''' gives 'a ', with the trailing space kept.
    ''' </summary>
    Public Function RemoveCommentFromLine(ByVal inline As String) As String

        Dim s As Integer

        s = InStr(inline, "--")
        If (s = 0) Then
            RemoveCommentFromLine = inline
            Exit Function
        End If
        If (s = 1) Then
            RemoveCommentFromLine = ""
            Exit Function
        End If

        RemoveCommentFromLine = Left(inline, s - 1)


    End Function
    ''' <summary>
    ''' Returns the position of the first delimiter at or after spos that lies outside quotes and
    ''' comments. Returns 0 when there is none, or -1 when iscomment judges the text a comment.
    ''' Matching ignores case, so 'GO' matches 'go'.
    ''' </summary>
    Public Function ScanForDelim(ByRef db As AQTDatabase, ByRef inline As String, ByVal delim As String, ByVal spos As Integer) As Integer

        On Error GoTo err_handler
        Dim dlen As Short
        Dim done_with_scan As Boolean
        Dim nextch, onech As String
        Dim is_delim_slash As Boolean
        Dim first_space, second_space As Boolean
        Dim tstr As String
        Dim newline_required As Boolean
        ' scan for delim - 0 is a special character here - not legal in SQL

        If (iscomment(db, inline, False)) Then
            ScanForDelim = -1
            Exit Function
        End If
        If (Len(inline) = 0) Then
            ScanForDelim = 0
            Exit Function
        End If

        delim = LCase(delim)

        'For true AQT (Transact SQL)
        is_delim_slash = False
        If (delim = "/" Or delim = "go") Then is_delim_slash = True
        ' A single-space delimiter never splits the text.
        If (delim = " ") Then
            ScanForDelim = 0
            Exit Function
        End If

        dlen = Len(delim)


        done_with_scan = False
        Do Until done_with_scan
            If (spos > Len(inline)) Then
                ScanForDelim = 0
                Exit Function
            End If

            ' Takes as many characters as the delimiter is long; near the end the slice is shorter
            ' and cannot match.
            nextch = LCase(Mid(inline, spos, dlen))

            If (nextch = delim) Then

                ' '/' and 'go' count only when alone on a line: after a line feed or the start of
                ' the text, and before the end of the text, a line feed, a carriage return or a
                ' space. In 'select 1', line feed, '/', line feed, the '/' at 10 qualifies, so 10
                ' is returned.
                If (is_delim_slash) Then
                    first_space = False
                    second_space = False

                    If (spos = 1) Then
                        first_space = True
                    Else
                        'See if newline ahead of slash     (or onlyspace or tab). This is valid for Transact SQL '/'
                        If (Mid(inline, spos - 1, 1) = vbLf) Then
                            first_space = True
                        End If
                    End If

                    If (spos + dlen - 1 = Len(inline)) Then
                        second_space = True
                    Else
                        'A slash is valid for Transact SQL only with a return or a space behind it. 
                        onech = Mid(inline, spos + dlen, 1)
                        If (onech = vbLf Or onech = vbCr Or onech = " ") Then
                            second_space = True
                        End If
                    End If

                    If (first_space And second_space) Then
                        ScanForDelim = spos
                        Exit Function
                    End If

                Else
                    ScanForDelim = spos
                    Exit Function
                End If
            ElseIf (Left(nextch, 1) = "'") Then
                ' Look for matching quote.  Actually now look for close quote not preceded by a slash.

                newline_required = False
                If (Not db Is Nothing) Then

                    ' For aqt_type 'Y', a quote right after a backslash does not open a string;
                    ' scanning just moves on.
                    If ((db.aqt_type = "Y") And (spos > 1)) Then
                        If (Mid(inline, spos - 1, 1) = "\") Then newline_required = True
                    End If
                End If

                If (Not newline_required) Then

                    ' Jumps to the closing quote, and the step at the loop end moves past it. An
                    ' unclosed quote gives 0.
                    spos = InStr(spos + 1, inline, "'")

                    If (spos = 0) Then
                        ScanForDelim = 0
                        Exit Function
                    End If
                End If
            ElseIf Left(nextch, 1) = """" Then
                spos = InStr(spos + 1, inline, """")

                If (spos = 0) Then
                    ScanForDelim = 0
                    Exit Function
                End If
            ElseIf Left(nextch, 1) = "/" Then 'If comment in a multiline comment block, act like it isn't there
                If (Mid(inline, spos + 1, 1) = "*") Then
                    spos = InStr(spos + 1, inline, "*/")
                    If (spos = 0) Then
                        ScanForDelim = 0
                        Exit Function
                    End If
                End If
            ElseIf Left(nextch, 1) = "-" Then
                If (Mid(inline, spos + 1, 1) = "-") Then
                    'We've got a line comment, look for end of line.
                    tstr = Mid(inline, spos, 20)
                    ' If isaqtcomm accepts the comment's first 20 characters, the line feed ending
                    ' the comment is returned as the delimiter, or 0 if no line feed follows.
                    If (isaqtcomm(tstr)) Then
                        spos = InStr(spos + 1, inline, vbLf)
                        ScanForDelim = spos
                        Exit Function
                    End If

                    spos = InStr(spos + 1, inline, vbLf)
                    If (spos = 0) Then
                        ScanForDelim = 0
                        Exit Function
                    End If
                End If


            End If

            spos = spos + 1
        Loop

' Reached only through On Error, because every loop exit leaves the function first.
err_handler:
        err_msg_simple("ScanForDelim", Err.Description, "")
        ScanForDelim = 0
        ' Cannot find anything - return 0
    End Function

    ''' <summary>
    ''' Returns an empty string when IsDLFile accepts the name or when the lookup throws, for
    ''' example for a missing file.
    ''' </summary>
    Public Function FileDateTimeS(ByVal fname As String) As String

        Try
            If (IsDLFile(fname)) Then
                FileDateTimeS = ""
                Exit Function
            End If

            FileDateTimeS = CStr(FileDateTime(fname))
        Catch ex As Exception
            FileDateTimeS = ""

        End Try

    End Function
    ''' <summary>
    ''' With no argument it shows the wait cursor; passing False restores the default cursor.
    ''' </summary>
    Friend Sub SetCursor(Optional ByVal waitcursor As Boolean = True)

        If (waitcursor) Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub
End Module
