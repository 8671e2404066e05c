' Shared helpers for a database interface layer. They convert text between managed strings and
' byte arrays or unmanaged memory, clean SQL text and driver error messages, and translate
' characters between EBCDIC and ASCII through 256-character lookup tables. They also report
' messages to the user or to the Windows event log. Most routines stand alone. The shared state is
' errmsg and enc_8bit_Ascii, and the latter must hold an encoding before BufferToString or
' StringToBuffer is called with do_unicode False. Option Strict Off lets the many implicit number
' and string conversions below compile.
Option Strict Off
Option Explicit On

Module CommonRoutines
    Public errmsg As String
    Public Const AQTFILE As String = "<aqtfile>"
    Public Const AQTNULLB As String = "(null)"
    Public Const DQUOTE As String = """"
    Public Const SQUOTE As String = "'"
    ''' <summary>
    ''' Eight-bit encoding used by the non-Unicode paths of BufferToString and StringToBuffer; it
    ''' stays Nothing until assigned.
    ''' </summary>
    Public enc_8bit_Ascii As System.Text.Encoding

    ''' <summary>
    ''' Stores each character's Asc code as one byte and zero-fills the rest, through index ByteLen
    ''' inclusive, so return_buffer needs ByteLen+1 elements. Example: Data "AB", ByteLen 4 gives
    ''' 65, 66, 0, 0, 0.
    ''' </summary>
    Sub Unused_StringByte(ByRef Data As String, ByRef ByteLen As Integer, ByRef return_buffer() As Byte)

        'Converts the string data to a byte array
        '----------------------------------------------------------------------
        'Notes:
        ' Converts letters, numbers and special characters

        Dim i, MaxLen As Integer

        MaxLen = Len(Data)
        If MaxLen > ByteLen Then MaxLen = ByteLen
        For i = 0 To MaxLen - 1
            return_buffer(i) = Asc(Mid(Data, i + 1, 1))
        Next i
        For i = MaxLen To ByteLen
            return_buffer(i) = 0
        Next i

    End Sub

    Sub Unused_StringByteW(ByRef Data As String, ByRef ByteLen As Integer, ByRef return_buffer() As Byte)
        Dim MaxLen, i As Integer

        'Converts the string data to a byte array
        '----------------------------------------------------------------------
        'Notes:
        ' Converts letters, numbers and special characters

        Dim dval As Double
        Dim hval As String
        Dim b1 As Short
        Dim b2 As Short

        MaxLen = Len(Data)
        If MaxLen > ByteLen Then MaxLen = ByteLen

        ' Each character becomes two bytes, low byte first (little-endian UTF-16). Example: "A"
        ' (&H41) gives b2 = 65 at index 0 and b1 = 0 at index 1.
        For i = 0 To MaxLen - 1
            dval = AscW(Mid(Data, i + 1, 1))
            hval = Hex(AscW(Mid(Data, i + 1, 1)))
            b1 = Int(dval / 256)
            b2 = dval Mod 256
            If dval < 0 Then
                b1 = b1 + 256
                b2 = b2 + 256
            End If
            return_buffer(i * 2 + 1) = b1
            return_buffer(i * 2) = b2
        Next i
        ' Zero-filling starts after the 2*MaxLen bytes written and runs through index ByteLen.
        For i = MaxLen * 2 To ByteLen
            return_buffer(i) = 0
        Next i

    End Sub
    Sub DeleteFile(ByVal fname As String)
        ' Any failure (missing path, access denied) is swallowed, so callers never learn whether
        ' the file was removed.
        On Error Resume Next
        System.IO.File.Delete(fname)
    End Sub
    ''' <summary>
    ''' Returns "" when either s or t is empty, not s unchanged. Example: s "a,b,", t "," gives
    ''' "a,b".
    ''' </summary>
    Function remove_last_char(ByRef s As String, ByRef t As String) As String
        'returns string s sans trailing substring t
        remove_last_char = ""
        If Len(s) = 0 Then Exit Function
        If Len(t) = 0 Then Exit Function
        If Microsoft.VisualBasic.Right(s, Len(t)) = t Then
            remove_last_char = Microsoft.VisualBasic.Left(s, Len(s) - Len(t))
        Else
            remove_last_char = s
        End If
    End Function
    Function file_dir(ByRef fname As String) As String
        'Returns directory where file is located
        Dim i As Short

        ' Only the backslash counts as a separator; the result keeps it, so "C:\x\f.txt" gives
        ' "C:\x\".
        i = InStrRev(fname, "\")
        If i > 0 Then
            file_dir = Microsoft.VisualBasic.Left(fname, i)
        Else
            file_dir = ""
        End If
    End Function

    ''' <summary>
    ''' Every [...] group is cut and the search restarts from the beginning. Example: "[X][Y] bad"
    ''' becomes "[Y] bad" and then " bad". An unmatched "[" stops the loop and remains in the text.
    ''' </summary>
    Public Function clean_errmsg(ByVal s As String) As String
        ' clean out sqlcodes in square brackets
        Dim LeftBracket As Short
        Dim RightBracket As Short

        LeftBracket = InStr(s, "[")
        ' A nonzero position is treated as True.
        While LeftBracket
            RightBracket = InStr(LeftBracket + 1, s, "]")
            If RightBracket > 0 Then
                If LeftBracket > 1 Then
                    s = Mid(s, 1, LeftBracket - 1) & Mid(s, RightBracket + 1)
                Else
                    s = Mid(s, RightBracket + 1)
                End If
                LeftBracket = InStr(s, "[")
            Else
                LeftBracket = 0
            End If
        End While

        clean_errmsg = s

    End Function
    ''' <summary>
    ''' Each tab, CR and LF becomes its own space, so a CRLF leaves two spaces. A maxlen of 0
    ''' disables truncation; otherwise the trimmed result is cut to maxlen characters.
    ''' </summary>
    Function clean_text(ByRef s As String, Optional ByRef maxlen As Short = 200) As String
        Dim t As String

        'remove tabs, returns and newlines
        t = Replace(Trim(s), vbTab, " ")
        t = Replace(t, vbCr, " ")
        t = Replace(t, vbLf, " ")
        If maxlen = 0 Then
            clean_text = t
        Else
            clean_text = Left(t, maxlen)
        End If

    End Function
    ''' <summary>
    ''' Each input character's Asc code plus one indexes the 256-character table, and the output has
    ''' the same length as the input.
    ''' </summary>
    Public Function Translate_EBCDIC_Ascii(ByVal InText As String, ByRef ebcdic_to_ascii As Boolean) As String
        Dim i As Integer
        Dim outstr As String
        Dim translate_table As String

        If ebcdic_to_ascii Then
            translate_table = EBCDIC_To_ASCII_Table()
        Else
            translate_table = ASCII_To_EBCDIC_Table()
        End If

        ' The output is preallocated as spaces so the Mid statement can overwrite it one position
        ' at a time.
        outstr = Space(Len(InText))
        For i = 1 To Len(InText)
            Mid(outstr, i, 1) = Mid(translate_table, Asc(Mid(InText, i, 1)) + 1, 1)
        Next
        Translate_EBCDIC_Ascii = outstr

    End Function
    ''' <summary>
    ''' Eight rows of 64 hex digits give 32 characters each, 256 in all. The character at 0-based
    ''' position n is the translation of code n.
    ''' </summary>
    Public Function EBCDIC_To_ASCII_Table() As String
        'Returns table of converted characters for an EBCDIC to ASCII translation
        'To get the corresponding ASCII character, match the hex number for each character
        'in the EBCDIC string to the table position of the EBCDIC character, then replace
        'the EBCDIC character with the character found at that position in the ASCII table
        Dim lbuf(7) As String

        lbuf(0) = HexToStr("000102039C09867F978D8E0B0C0D0E0F101112139D8508871819928F1C1D1E1F")
        lbuf(1) = HexToStr("80818283840A171B88898A8B8C050607909116939495960498999A9B14159E1A")
        lbuf(2) = HexToStr("20A0A1A2A3A4A5A6A7A8D52E3C282B7C26A9AAABACADAEAFB0B121242A293B5E")
        lbuf(3) = HexToStr("2D2FB2B3B4B5B6B7B8B9E52C255F3E3FBABBBCBDBEBFC0C1C2603A2340273D22")
        lbuf(4) = HexToStr("C3616263646566676869C4C5C6C7C8C9CA6A6B6C6D6E6F707172CBCCCDCECFD0")
        lbuf(5) = HexToStr("D17E737475767778797AD2D3D45BD6D7D8D9DADBDCDDDEDFE0E1E2E3E45DE6E7")
        lbuf(6) = HexToStr("7B414243444546474849E8E9EAEBECED7D4A4B4C4D4E4F505152EEEFF0F1F2F3")
        lbuf(7) = HexToStr("5C9F535455565758595AF4F5F6F7F8F930313233343536373839FAFBFCFDFEFF")
        EBCDIC_To_ASCII_Table = String.Concat(lbuf)
        Exit Function

    End Function
    ''' <summary>
    ''' Each pair of hex digits becomes one character via Chr. Example: "4142" gives Chr(65) &amp;
    ''' Chr(66). Integer division drops an odd trailing digit. Chr maps 128-255 through the current
    ''' ANSI code page.
    ''' </summary>
    Public Function HexToStr(ByVal HexStr As String) As String
        Dim i As Integer
        Dim outstr As String
        Dim FinalLen As Integer

        FinalLen = Len(HexStr) \ 2
        outstr = Space(FinalLen)
        For i = 1 To FinalLen
            Mid(outstr, i, 1) = Chr(Val("&H" & Mid(HexStr, (i * 2) - 1, 2)))
        Next

        HexToStr = outstr

    End Function
    ''' <summary>
    ''' Reverse-direction table with the same layout: position n holds the translation of code n.
    ''' </summary>
    Public Function ASCII_To_EBCDIC_Table() As String
        Dim lbuf(7) As String
        lbuf(0) = HexToStr("00010203372D2E2F1605250B0C0D0E0F101112133C3D322618193F271C1D1E1F")
        lbuf(1) = HexToStr("405A7F7B5B6C507D4D5D5C4E6B604B61F0F1F2F3F4F5F6F7F8F97A5E4C7E6E6F")
        lbuf(2) = HexToStr("7CC1C2C3C4C5C6C7C8C9D1D2D3D4D5D6D7D8D9E2E3E4E5E6E7E8E9ADE0BD5F6D")
        lbuf(3) = HexToStr("79818283848586878889919293949596979899A2A3A4A5A6A7A8A9C04FD0A107")
        lbuf(4) = HexToStr("202122232415061728292A2B2C090A1B30311A333435360838393A3B04143EE1")
        lbuf(5) = HexToStr("4142434445464748495152535455565758596263646566676869707172737475")
        lbuf(6) = HexToStr("767778808A8B8C8D8E8F909A9B9C9D9E9FA0AAABAC4AAEAFB0B1B2B3B4B5B6B7")
        lbuf(7) = HexToStr("B8B9BABBBC6ABEBFCACBCCCDCECFDADBDCDDDEDFEAEBECEDEEEFFAFBFCFDFEFF")
        ASCII_To_EBCDIC_Table = String.Concat(lbuf)
        Exit Function

    End Function
    ''' <summary>
    ''' Scans character by character, tracking quote and comment state. Quoted text is copied
    ''' verbatim up to the matching quote. Outside quotes, tabs and line breaks become spaces,
    ''' repeated spaces collapse, and a leading space is dropped. Output stops at maxlen characters,
    ''' or at the full length when maxlen is 0.
    ''' </summary>
    Public Function unused_clean_text3(ByRef s As String, Optional ByRef maxlen As Short = 200, Optional ByRef remove_comments As Boolean = False) As String
        Dim i, maxi As Integer
        Dim y, out_s, prior_y As String
        Dim inside_block_comment As Boolean
        Dim inside_eol_comment As Boolean
        Dim keep_char As Boolean
        Dim inside_single As Boolean
        Dim inside_double As Boolean

        out_s = ""
        prior_y = ""
        If maxlen = 0 Then
            maxi = Len(s)
        Else
            maxi = maxlen
        End If
        For i = 1 To Len(s)
            y = Mid(s, i, 1)
            keep_char = True

            If inside_single Then
                If y = SQUOTE Then inside_single = False
            ElseIf inside_double Then
                If y = DQUOTE Then inside_double = False
            Else
                'replace comments, tabs and newlines with a space
                '-----------------------------------------------
                'Replace block comments (/*...*/)
                If Not (inside_single Or inside_double) Then
                    If (Mid(s, i, 2) = "/*") Then inside_block_comment = True
                    If i > 2 Then
                        If (Mid(s, i - 2, 2) = "*/") Then inside_block_comment = False
                    End If
                End If

                'Replace EOL comments (SQL: --...<cr>)
                If Not (inside_single Or inside_double) Then
                    If (Mid(s, i, 2) = "--") Then inside_eol_comment = True
                    If i > 2 Then
                        If (Mid(s, i - 2, 2) = vbCrLf) Then inside_eol_comment = False
                    End If
                End If

                If remove_comments And (inside_block_comment Or inside_eol_comment) Then
                    GoTo next_iteration
                End If

                Select Case y
                    Case SQUOTE
                        If Not inside_block_comment Then inside_single = True
                    Case DQUOTE
                        If Not inside_block_comment Then inside_double = True
                    Case vbTab, vbCr
                        y = " "
                    Case vbLf
                        y = " "
                End Select

                'remove multiple blanks
                If y = " " Then
                    If i > 1 Then
                        If prior_y = " " Then keep_char = False
                    Else
                        keep_char = False
                    End If
                End If
            End If

            If keep_char Then out_s = out_s & y

            ' The length limit applies to the output built so far, not to the input position.
            If Len(out_s) >= maxi Then Exit For

            prior_y = y

next_iteration:
        Next i

        unused_clean_text3 = out_s

    End Function
    ''' <summary>
    ''' Val round-trips each integer through text before comparing; the result is the smaller value.
    ''' </summary>
    Function minL(ByRef a As Integer, ByRef b As Integer) As Integer
        If Val(a) < Val(b) Then
            minL = Val(a)
        Else
            minL = Val(b)
        End If
    End Function
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Builds two lines: hex codes separated by spaces, then CRLF, then the characters separated by
    ''' spaces. Example: "Az" gives "41 7A " and "A z ". Codes are not padded, so the columns do not
    ''' align.
    ''' </summary>
    Function hexdump(ByRef s As String) As String

        Dim i As Short

        hexdump = ""
        For i = 1 To Len(s)
            hexdump = hexdump & Hex(AscW(Mid(s, i, 1))) & " "
        Next

        hexdump = hexdump & vbCrLf

        For i = 1 To Len(s)
            hexdump = hexdump & Mid(s, i, 1) & " "
        Next

    End Function
    ''' <summary>
    ''' Adds "es" after a trailing x and "s" otherwise when num is not 1, then prefixes the count,
    ''' or "No"/"no" for zero. Examples: ("box", 0) gives "No boxes"; ("row", 1) gives "1 row".
    ''' </summary>
    Function unused_format_word(ByRef txt As String, ByRef num As Integer, Optional ByRef lcaseno As Boolean = False) As String
        'Used to build messages
        unused_format_word = txt
        If num <> 1 Then
            If Microsoft.VisualBasic.Right(txt, 1) = "x" Then
                unused_format_word = unused_format_word & "es"
            Else
                unused_format_word = unused_format_word & "s"
            End If
        End If
        If num = 0 Then
            unused_format_word = IIf(lcaseno, "no ", "No ") & unused_format_word
        Else
            unused_format_word = CStr(num) & " " & unused_format_word
        End If
    End Function
    Function RemoveParm(ByVal inparm As String, ByVal inclause As String) As String
        'Removes parameter (working clause) from tasktypestring calls that are passed to 
        'AQTCall methods.  Helps zap ugly syntax and deprecated test clauses.
        Dim ltask As String
        Dim rtask As String
        Dim ptr1 As Short
        Dim ptr2 As Short

        Try

            'Look for phrase in input string
            ptr1 = InStr(inparm, inclause & "=", CompareMethod.Text)
            ' A match is rejected when the character before it is a letter, digit or underscore,
            ' so "xmode=" is not taken for "mode=". A match at position 1 is accepted at once.
            Do While ptr1 > 1
                If Not (Char.IsLetterOrDigit(inparm, ptr1 - 2) Or Mid(inparm, ptr1 - 1, 1) = "_") Then Exit Do
                ptr1 = InStr(ptr1 + 1, inparm, inclause & "=", CompareMethod.Text)
            Loop
            If ptr1 = 0 Then
                'Phrase not found
                RemoveParm = inparm
                Exit Function
            End If

            'Our entry is of the form inclause=argument;, so find the argument terminator
            'Cut out the whole clause
            ltask = Microsoft.VisualBasic.Left(inparm, ptr1 - 1)
            ' Removes from the clause name through the next ";" inclusive, or to the end when no
            ' ";" follows. Example: "a=1;mode=2;b=3" with "mode" gives "a=1;b=3".
            ptr2 = InStr(ptr1, inparm, ";", CompareMethod.Text)
            If ptr2 > 0 Then
                rtask = Microsoft.VisualBasic.Mid(inparm, ptr2 + 1)
            Else
                rtask = ""
            End If

            Return ltask & rtask

        Catch ex As Exception
            Return inparm

        End Try

    End Function

    ''' <summary>
    ''' The array has len+1 bytes; the extra byte stays zero and is trimmed by Left. The Unicode
    ''' path keeps len/2 characters, the 8-bit path keeps len.
    ''' </summary>
    Public Function BufferToString(ByVal charptr As IntPtr, ByVal len As Integer, ByVal do_unicode As Boolean) As String
        Dim byteArray(len) As Byte
        System.Runtime.InteropServices.Marshal.Copy(charptr, byteArray, 0, len)
        If do_unicode Then
            Return Microsoft.VisualBasic.Left(System.Text.Encoding.Unicode.GetString(byteArray), len / 2)
        Else
            Return Microsoft.VisualBasic.Left(enc_8bit_Ascii.GetString(byteArray), len)
        End If
    End Function

    ''' <summary>
    ''' The buffer holds the character count in bytes, doubled for Unicode, with no terminating
    ''' zero. It comes from AllocHGlobal, so the caller owns it and must release it with
    ''' Marshal.FreeHGlobal.
    ''' </summary>
    Public Function StringToBuffer(ByVal sql As String, ByVal do_unicode As Boolean) As IntPtr
        Dim bufflen As Integer
        Dim charptr As IntPtr
        Dim byteArray() As Byte

        bufflen = Len(sql)
        If do_unicode Then bufflen *= 2
        ' This allocation is discarded, because GetBytes returns a new array.
        ReDim byteArray(bufflen)
        If do_unicode Then
            byteArray = System.Text.Encoding.Unicode.GetBytes(sql)
        Else
            byteArray = enc_8bit_Ascii.GetBytes(sql)
        End If
        charptr = System.Runtime.InteropServices.Marshal.AllocHGlobal(bufflen)
        System.Runtime.InteropServices.Marshal.Copy(byteArray, 0, charptr, bufflen)
        Return charptr

    End Function

    Public Sub msg_box(ByVal msg As String)
        MessageBox.Show(msg, "AQT DB Interface", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
    End Sub

    ''' <summary>
    ''' Writes to the local machine's Application log under a fixed source, registering that source
    ''' on first use; registering usually needs administrative rights. All exceptions are swallowed
    ''' so that logging never interrupts the caller.
    ''' </summary>
    Public Sub EventLogMessage(ByVal Msg As String)

        Try

        Dim sSource As String
        Dim sLog As String
        Dim sEvent As String
        Dim sMachine As String
        sSource = "AQTDBInterface"
        sLog = "Application"
        sEvent = Msg
        sMachine = "."

        If Not EventLog.SourceExists(sSource, sMachine) Then
            EventLog.CreateEventSource(New EventSourceCreationData(sSource, sLog))
        End If

        Dim oEventLog As New EventLog(sLog, sMachine, sSource)
        oEventLog.WriteEntry(sEvent)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the text before the first delim. When delim is absent or starts the string, s comes
    ''' back whole: ("abc.def", ".") gives "abc", but (".abc", ".") gives ".abc".
    ''' </summary>
    Public Function text_before(ByVal s As String, ByVal delim As String) As String
        Dim i As Short
        i = InStr(s, delim)
        If i < 2 Then
            text_before = s
            Exit Function
        End If
        text_before = Microsoft.VisualBasic.Left(s, i - 1)
    End Function

    ''' <summary>
    ''' Maps the SQL_ column type constants to display names; any other code gives "".
    ''' </summary>
    Friend Function coltypename(ByVal coltype As Integer) As String
        Select Case coltype
            Case SQL_CHAR : coltypename = "Char"
            Case SQL_NUMERIC : coltypename = "Numeric"
            Case SQL_DECIMAL : coltypename = "Decimal"
            Case SQL_INTEGER : coltypename = "Integer"
            Case SQL_SMALLINT : coltypename = "Smallint"
            Case SQL_FLOAT : coltypename = "Float"
            Case SQL_REAL : coltypename = "Real"
            Case SQL_DOUBLE : coltypename = "Double"
            Case SQL_DATE : coltypename = "Date"
            Case SQL_TIME : coltypename = "Time"
            Case SQL_TIMESTAMP : coltypename = "Timestamp"
            Case SQL_VARCHAR : coltypename = "Varchar"
            Case SQL_BLOB : coltypename = "Blob"
            Case SQL_CLOB : coltypename = "Clob"
            Case SQL_LONGVARCHAR : coltypename = "Longvarchar"
            Case SQL_BINARY : coltypename = "Binary"
            Case SQL_VARBINARY : coltypename = "Varbinary"
            Case SQL_LONGVARBINARY : coltypename = "Longvarbinary"
            Case SQL_BIGINT : coltypename = "Bigint"
            Case SQL_TINYINT : coltypename = "Tinyint"
            Case SQL_BIT : coltypename = "Bit"
            Case SQL_WCHAR : coltypename = "WChar"
            Case SQL_XML : coltypename = "Xml"
            Case Else : coltypename = ""
        End Select
    End Function
End Module
