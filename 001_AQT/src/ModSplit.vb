''' <summary>
''' Splitting of lines into words, and the tests of a line of a script (--aqt command, comment,
''' file reference).
''' </summary>
Partial Module Module1

    Private unique_id_seq As Long

    ''' <summary>
    ''' A key that no other call returns in this run, used as a Collection key.
    ''' </summary>
    Public Function GetUniqueId() As String
        unique_id_seq = unique_id_seq + 1
        Return "K" & CStr(unique_id_seq)
    End Function

    ''' <summary>
    ''' The position of the next delimiter in s from startpos, or 0. With use_quotes a delimiter
    ''' inside double or single quotes does not count, with use_brackets one inside (), and with
    ''' square_brackets one inside []. With any_char each character of delim is a delimiter (delim
    ''' length 1 is returned in dlen); with nocase the delimiter matches in any case.
    ''' </summary>
    Private Function find_delim(ByVal s As String, ByVal delim As String, ByVal startpos As Integer, ByVal use_quotes As Boolean, ByVal use_brackets As Boolean, ByVal square_brackets As Boolean, ByVal any_char As Boolean, ByVal nocase As Boolean, ByRef dlen As Integer) As Integer
        Dim i As Integer
        Dim c As Char
        Dim inquote As Char = Nothing
        Dim depth As Integer = 0
        Dim sqdepth As Integer = 0
        Dim cmp As StringComparison = IIf(nocase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        dlen = Len(delim)
        If dlen = 0 Then Return 0
        For i = startpos - 1 To s.Length - 1
            c = s.Chars(i)
            If inquote <> Nothing Then
                If c = inquote Then inquote = Nothing
                Continue For
            End If
            If use_quotes AndAlso (c = """"c Or c = "'"c) Then
                inquote = c
                Continue For
            End If
            If use_brackets Then
                If c = "("c Then depth += 1 : Continue For
                If c = ")"c And depth > 0 Then depth -= 1 : Continue For
            End If
            If square_brackets Then
                If c = "["c Then sqdepth += 1 : Continue For
                If c = "]"c And sqdepth > 0 Then sqdepth -= 1 : Continue For
            End If
            If depth > 0 Or sqdepth > 0 Then Continue For
            If any_char Then
                If delim.IndexOf(c) >= 0 Then dlen = 1 : Return i + 1
            ElseIf String.Compare(s, i, delim, 0, delim.Length, cmp) = 0 Then
                Return i + 1
            End If
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Splits s at delim into words(1), words(2)... and returns the number of words. A delimiter
    ''' inside double quotes or brackets does not split unless consider_all_args_as_strings is set.
    ''' At most num words are taken (num 0 or less: all) unless autocreate_extra_array_bounds is
    ''' set; words is enlarged when it is too small. clean_up_extras empties the slots after the
    ''' last word, remove_trailing_blanks trims the end of each word, trim_and_reduce_spaces trims
    ''' each word and takes a run of delimiters as one, trim_char is removed from both ends of each
    ''' word, and delimit_by_char makes each character of delim a delimiter. Empty fields count, but
    ''' a delimiter at the end of s closes the last word and adds no empty one.
    ''' </summary>
    Public Function splitup_line_simple(ByVal s As String, ByVal delim As String, ByVal num As Integer, ByRef words() As String, Optional ByVal clean_up_extras As Boolean = False, Optional ByVal remove_trailing_blanks As Boolean = False, Optional ByVal autocreate_extra_array_bounds As Boolean = False, Optional ByVal trim_and_reduce_spaces As Boolean = False, Optional ByVal trim_char As String = "", Optional ByVal delimit_by_char As Boolean = False, Optional ByVal consider_all_args_as_strings As Boolean = False, Optional ByVal unused As Boolean = False) As Short
        Dim count As Integer = 0
        Dim pos As Integer = 1
        Dim p, dlen As Integer
        Dim word As String
        Dim quoting As Boolean = Not consider_all_args_as_strings
        If s Is Nothing Then s = ""
        If words Is Nothing Then ReDim words(IIf(num > 0, num, 10))

        If Len(s) > 0 Then
            Do
                p = find_delim(s, delim, pos, quoting, quoting, False, delimit_by_char, False, dlen)
                If p = 0 Then
                    word = Mid(s, pos)
                Else
                    word = Mid(s, pos, p - pos)
                End If
                If remove_trailing_blanks Then word = RTrim(word)
                If trim_and_reduce_spaces Then word = Trim(word)
                If trim_char <> "" Then
                    Do While word.StartsWith(trim_char)
                        word = Mid(word, Len(trim_char) + 1)
                    Loop
                    Do While word <> "" AndAlso word.EndsWith(trim_char)
                        word = Left(word, Len(word) - Len(trim_char))
                    Loop
                End If
                If Not (trim_and_reduce_spaces And word = "" And p > 0 And Trim(delim) = "") Then
                    If num > 0 And count >= num And Not autocreate_extra_array_bounds Then Exit Do
                    count = count + 1
                    If count > UBound(words) Then ReDim Preserve words(count + 10)
                    words(count) = word
                End If
                If p = 0 Then Exit Do
                pos = p + dlen
                If pos > Len(s) Then Exit Do
            Loop
        End If

        If clean_up_extras Then
            Dim i As Integer
            For i = count + 1 To UBound(words)
                words(i) = ""
            Next i
        End If
        Return CShort(count)
    End Function

    ''' <summary>
    ''' splitup_line_simple with the same arguments, but the words start at words(0) and the index
    ''' of the last word is returned (-1 for none).
    ''' </summary>
    Public Function splitup_line_simple_net(ByVal s As String, ByVal delim As String, ByVal num As Integer, ByRef words() As String, Optional ByVal clean_up_extras As Boolean = False, Optional ByVal remove_trailing_blanks As Boolean = False, Optional ByVal autocreate_extra_array_bounds As Boolean = False, Optional ByVal trim_and_reduce_spaces As Boolean = False, Optional ByVal trim_char As String = "", Optional ByVal delimit_by_char As Boolean = False, Optional ByVal consider_all_args_as_strings As Boolean = False) As Short
        Dim n As Short = splitup_line_simple(s, delim, num, words, clean_up_extras, remove_trailing_blanks, autocreate_extra_array_bounds, trim_and_reduce_spaces, trim_char, delimit_by_char, consider_all_args_as_strings, False)
        Array.Copy(words, 1, words, 0, n)
        words(n) = ""
        Return n - 1
    End Function

    ''' <summary>
    ''' Splits s at delim into a collection. trim_words trims each part, use_quotes keeps a
    ''' delimiter inside quotes, use_brackets one inside (), square_brackets one inside [] (SQL
    ''' Server names), nocase matches the delimiter in any case; trim_char is removed from both
    ''' ends of each part, skip_empty leaves empty parts out.
    ''' </summary>
    Public Function splitup_line_coll(ByVal s As String, ByVal delim As String, Optional ByVal trim_words As Boolean = False, Optional ByVal use_quotes As Boolean = False, Optional ByVal use_brackets As Boolean = False, Optional ByVal trim_char As String = "", Optional ByVal square_brackets As Boolean = False, Optional ByVal nocase As Boolean = False, Optional ByVal skip_empty As Boolean = False, Optional ByVal unused As Boolean = False) As Collection
        Dim coll As New Collection
        Dim pos As Integer = 1
        Dim p, dlen As Integer
        Dim word As String
        If s Is Nothing OrElse s = "" Then Return coll
        Do
            p = find_delim(s, delim, pos, use_quotes, use_brackets, square_brackets, False, nocase, dlen)
            If p = 0 Then
                word = Mid(s, pos)
            Else
                word = Mid(s, pos, p - pos)
            End If
            If trim_words Then word = Trim(word)
            If trim_char <> "" Then
                If word.StartsWith(trim_char) Then word = Mid(word, Len(trim_char) + 1)
                If word.EndsWith(trim_char) Then word = Left(word, Len(word) - Len(trim_char))
            End If
            If Not (skip_empty And word = "") Then coll.Add(word)
            If p = 0 Then Exit Do
            pos = p + dlen
            If pos > Len(s) Then
                If Not skip_empty Then coll.Add("")
                Exit Do
            End If
        Loop
        Return coll
    End Function

    ''' <summary>
    ''' Returns the text of s from pos up to the next delim and moves pos past it; eof is set when
    ''' no delimiter follows (that text is the last). trim_word trims it, use_quotes and
    ''' use_brackets keep a delimiter inside quotes or () in the text.
    ''' </summary>
    Public Function get_line(ByVal s As String, ByVal delim As String, ByRef pos As Integer, ByRef eof As Boolean, Optional ByVal trim_word As Boolean = False, Optional ByVal use_quotes As Boolean = False, Optional ByVal use_brackets As Boolean = False, Optional ByVal trim_char As String = "", Optional ByVal unused As Boolean = False) As String
        Dim p, dlen As Integer
        Dim word As String
        If s Is Nothing Then s = ""
        If pos < 1 Then pos = 1
        If pos > Len(s) Then
            eof = True
            Return ""
        End If
        p = find_delim(s, delim, pos, use_quotes, use_brackets, False, False, False, dlen)
        If p = 0 Then
            word = Mid(s, pos)
            pos = Len(s) + 1
            eof = True
        Else
            word = Mid(s, pos, p - pos)
            pos = p + dlen
            eof = pos > Len(s)
        End If
        If trim_word Then word = Trim(word)
        If trim_char <> "" Then word = Trim(Replace(word, trim_char, ""))
        Return word
    End Function

    ''' <summary>
    ''' True for a value that names a file (it starts with AQTFILE; the name follows).
    ''' </summary>
    Public Function isaqtfile(ByVal s As String) As Boolean
        If s Is Nothing Then Return False
        Return Left(s, Len(AQTFILE)) = AQTFILE
    End Function

    ''' <summary>
    ''' True for a script command line: "--aqt" at the start.
    ''' </summary>
    Public Function isaqtcomm(ByVal s As String) As Boolean
        If s Is Nothing Then Return False
        Return StrComp(Left(LTrim(s), Len(aqtcomm)), aqtcomm, CompareMethod.Text) = 0
    End Function

    ''' <summary>
    ''' The command word of a script command line, in upper case.
    ''' </summary>
    Private Function aqtcomm_word(ByVal s As String) As String
        Dim rest As String = Trim(Mid(LTrim(s), Len(aqtcomm) + 1))
        Dim p As Integer = InStr(rest, ",")
        If p > 0 Then rest = Left(rest, p - 1)
        Return UCase(Trim(rest))
    End Function

    ''' <summary>
    ''' True for a script command that does something when run; QUERYINFO, PARMS and QUERYPARM only
    ''' describe the query that follows them.
    ''' </summary>
    Public Function isaqtcomm_runable(ByVal s As String) As Boolean
        If Not isaqtcomm(s) Then Return False
        Select Case aqtcomm_word(s)
            Case "QUERYINFO", "PARMS", "QUERYPARM"
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' True for an option command (--aqt options,...) that stays with the statement it precedes.
    ''' </summary>
    Public Function isaqtcomm_inline(ByVal s As String) As Boolean
        Return isaqtcomm(s) AndAlso aqtcomm_word(s) = "OPTIONS"
    End Function

    ''' <summary>
    ''' True when the whole line is a comment: it starts with "--" (or "#" for MySQL), or is one
    ''' /* */ comment. A script command line is not a comment: aqtcomm is set for it instead.
    ''' </summary>
    Public Function iscomment(ByVal db As AQTDatabase, ByVal s As String, ByRef aqtcomm_found As Boolean) As Boolean
        Dim t As String
        aqtcomm_found = False
        If s Is Nothing Then Return False
        t = Trim(Replace(s, vbTab, " "))
        If isaqtcomm(t) Then
            aqtcomm_found = True
            Return False
        End If
        If t.StartsWith("--") Then Return True
        If t.StartsWith("/*") AndAlso t.EndsWith("*/") AndAlso InStr(3, t, "*/") = Len(t) - 1 Then Return True
        If db IsNot Nothing AndAlso db.aqt_type = "Y" AndAlso t.StartsWith("#") Then Return True
        Return False
    End Function
End Module
