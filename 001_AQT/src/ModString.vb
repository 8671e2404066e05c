' Gathers general helpers for strings, arrays, collections, file names and SQL text. Many routines
' scan SQL text while tracking single-quote, double-quote, bracket and comment state so that
' delimiters inside literals are skipped. findstring, findb and findnb are the scanning primitives
' the higher-level routines build on. dofunc evaluates small parameter functions that
' splitup_function parses out of text such as "left(3)". Other routines handle hex, Base64 and
' EBCDIC translation, reversible tag encodings of delimiter characters, and rendering XML into a
' TreeView. adm_replace_ctl_chars and adm_unreplace_ctl_chars are a matched pair, and split_to_len
' calls them in turn as it rebuilds lines.
Imports System.Xml
Imports Microsoft.VisualBasic.Compatibility

Friend Module ModString

    ''' <summary>
    ''' Lowercases the name, then turns each space and each ampersand into an underscore through
    ''' Translate. For example, "My Tab&amp;X" becomes "my_tab_x". The argument is ByRef but is not
    ''' modified.
    ''' </summary>
    Function encrypt_name(ByRef uname As String) As String
        Dim str_from As String
        Dim str_to As String

        str_from = " &"
        str_to = "__"
        encrypt_name = Translate(LCase(uname), str_from, str_to)
    End Function

    ''' <summary>
    ''' Treats Parms(2) as the value to look up and Parms(3), Parms(4), Parms(5), Parms(6) and so on
    ''' as key/value pairs. A key that has no value marks the default. With Parms(2)="b" and pairs
    ''' a/1, b/2 followed by a lone key "x", the result is "2". For an unknown lookup such as "z"
    ''' the result is "x". With no default, an unmatched lookup gives "".
    ''' </summary>
    Function do_decode(ByRef Parms() As String) As String

        Dim value1, value2 As String
        Dim i As Short
        Dim endparm As Short
        Dim Key As String
        Dim keyfound As Boolean
        do_decode = ""

        ' The first pass walks the pairs in steps of two. It records in endparm the index of the
        ' last complete pair, and it stops at the first key whose value is empty, keeping that key
        ' as the default. It never reads beyond Parms(20), so the array's upper bound must be at
        ' least 20.
        i = 3
        value1 = ""
        Do While True
            keyfound = (Parms(i) <> "" And Parms(i + 1) <> "")
            If keyfound Then
                endparm = i
            End If
            If Parms(i) <> "" And Parms(i + 1) = "" Then
                value1 = Parms(i)
                Exit Do
            End If
            i = i + 2
            If i > 20 Then Exit Do
        Loop

        ' The second pass compares the lookup value with each complete pair's key, ignoring case,
        ' and returns the value of the first match. If the first pass found no complete pair,
        ' endparm stays 0 and this loop does not run.
        For i = 3 To endparm Step 2
            keyfound = (StrComp(Parms(2), Parms(i), vbTextCompare) = 0)
            If keyfound Then
                do_decode = Parms(i + 1)
                Exit Function
            End If
        Next i
        Return value1
    End Function

    Function strLeft(ByVal vString As String, ByVal vLength As Integer) As String
        'Mid, Left  and Right functions
        strLeft = Left(vString, vLength)
    End Function
    Function strRight(ByVal vString As String, ByVal vLength As Integer) As String
        strRight = Right(vString, vLength)
    End Function

    ''' <summary>
    ''' Inserts addstring just before the last dot, so "report.sql" with "_1" gives "report_1.sql".
    ''' With no dot, the text is appended at the end. The last dot is searched across the whole
    ''' string, so a dot inside a directory name counts when the file name itself has none.
    ''' </summary>
    Function file_addtoname(ByRef fname As String, ByRef addstring As String) As String
        Dim i As String

        i = InStrRev(fname, ".")
        If i > 0 Then
            file_addtoname = Mid(fname, 1, i - 1) & addstring & Mid(fname, i)
        Else
            file_addtoname = fname & addstring
        End If
    End Function

    ''' <summary>
    ''' Sorts indirectly. sortstring is never changed; only the index array order(1..numvals) is
    ''' permuted, so order(k) ends up naming the k-th item in sorted order. The method is a simple
    ''' exchange sort with O(n²) comparisons, and it does not keep equal items in their original
    ''' order. Index 0 is never touched.
    ''' </summary>
    Sub do_sort(ByRef numvals As Short, ByRef sortstring() As String, _
    ByRef order() As Short, Optional ByRef numeric_sort As Boolean = False, _
     Optional ByVal SortAsc As Boolean = True)
        Dim temp As Short
        Dim spos1 As Short
        Dim spos2 As Short
        Dim swapit As Boolean

        For spos1 = 1 To numvals - 1
            For spos2 = spos1 + 1 To numvals
                If SortAsc Then
                    ' A numeric sort compares Val of each text, so "9" comes before "10". Text
                    ' comparison ignores case and would put "10" first. Val reads only leading
                    ' numeric characters, so "12abc" sorts as 12 and "abc" sorts as 0.
                    If numeric_sort Then
                        swapit = Val(sortstring(order(spos1))) > Val(sortstring(order(spos2)))
                    Else
                        swapit = StrComp(sortstring(order(spos1)), sortstring(order(spos2)), vbTextCompare) > 0
                    End If
                Else
                    ' A descending sort uses the same comparisons with the test reversed. Swapping
                    ' whenever the earlier item is smaller moves the largest value to the front.
                    If numeric_sort Then
                        swapit = Val(sortstring(order(spos1))) < Val(sortstring(order(spos2)))
                    Else
                        swapit = StrComp(sortstring(order(spos1)), sortstring(order(spos2)), vbTextCompare) < 0
                    End If
                End If
                If swapit Then
                    temp = order(spos1)
                    order(spos1) = order(spos2)
                    order(spos2) = temp
                End If
            Next spos2
        Next spos1
    End Sub

    ''' <summary>
    ''' Collection version of the index sort. order holds 1-based collection positions, and each
    ''' item is compared through ToString, ignoring case. The collection itself is not reordered.
    ''' </summary>
    Private Sub do_sort(ByRef numvals As Short, ByRef sortcoll As Collection, _
    ByRef order() As Short, Optional ByRef numeric_sort As Boolean = False)
        Dim temp As Integer
        Dim spos1 As Integer
        Dim spos2 As Integer
        Dim swapit As Boolean
        Dim s1, s2 As String

        For spos1 = 1 To numvals - 1
            For spos2 = spos1 + 1 To numvals
                s1 = sortcoll(order(spos1)).ToString
                s2 = sortcoll(order(spos2)).ToString
                swapit = StrComp(s1, s2, vbTextCompare) > 0
                If swapit Then
                    temp = order(spos1)
                    order(spos1) = order(spos2)
                    order(spos2) = temp
                End If
            Next spos2
        Next spos1
    End Sub
    ''' <summary>
    ''' Same as the Short overload but with Integer indexes and count. collection_sort2 calls this
    ''' one, so it can handle collections larger than a Short can index.
    ''' </summary>
    Private Sub do_sort(ByRef numvals As Integer, ByRef sortcoll As Collection, _
    ByRef order() As Integer, Optional ByRef numeric_sort As Boolean = False)
        Dim temp As Integer
        Dim spos1 As Integer
        Dim spos2 As Integer
        Dim swapit As Boolean
        Dim s1, s2 As String

        For spos1 = 1 To numvals - 1
            For spos2 = spos1 + 1 To numvals
                s1 = sortcoll(order(spos1)).ToString
                s2 = sortcoll(order(spos2)).ToString
                swapit = StrComp(s1, s2, vbTextCompare) > 0
                If swapit Then
                    temp = order(spos1)
                    order(spos1) = order(spos2)
                    order(spos2) = temp
                End If
            Next spos2
        Next spos1
    End Sub
    ''' <summary>
    ''' Sorts sortstring(1..numvals) in place. It first sorts an identity index array and then
    ''' copies the items through a temporary array. Writing straight back into sortstring while
    ''' still reading from it through order would overwrite items before they were read. Element 0
    ''' is left as it was.
    ''' </summary>
    Sub do_sort_array(ByRef numvals As Short, ByRef sortstring() As String, _
     Optional ByRef numeric_sort As Boolean = False)
        Dim order() As Short
        Dim spos As Short
        Dim sortarray(numvals) As String

        ' With zero items there is nothing to sort, and ReDim order(0) would not be needed.
        If numvals = 0 Then Exit Sub
        ReDim order(numvals)
        For spos = 1 To numvals
            order(spos) = spos
        Next spos
        do_sort(numvals, sortstring, order, numeric_sort)

        For spos = 1 To numvals
            sortarray(spos) = sortstring(order(spos))
        Next spos
        For spos = 1 To numvals
            sortstring(spos) = sortarray(spos)
        Next spos

    End Sub

    ''' <summary>
    ''' Builds a new Collection holding the same item references in the same order. Keys from the
    ''' source are not carried over, because each item is added without a key. A Nothing input
    ''' returns Nothing.
    ''' </summary>
    Function collection_copy(ByVal incoll As Collection) As Collection
        Dim intxt As Object
        If incoll Is Nothing Then
            collection_copy = Nothing
            Exit Function
        End If
        collection_copy = New Collection
        collection_copy.Clear()

        For Each intxt In incoll
            collection_copy.Add(intxt)
        Next
    End Function

    ''' <summary>
    ''' Copies the items into a 0-based string array, sorts it with Array.Sort using an AQTComparer
    ''' built from IgnoreCase, and returns a new collection. The input is left as it was. If any
    ''' step throws, for example when an item cannot be converted to String, the original collection
    ''' is returned unsorted.
    ''' </summary>
    Function collection_sort(ByVal incoll As Collection, Optional ByVal IgnoreCase As Boolean = True) As Collection
        Dim intxt() As String
        Dim spos As Integer
        Dim maxpos As Integer
        Dim comp As AQTComparer


        Try
            If incoll Is Nothing Then
                collection_sort = Nothing
                Exit Function
            End If
            maxpos = incoll.Count - 1
            collection_sort = New Collection
            ' An empty input gives a new empty collection rather than the same instance.
            If maxpos = -1 Then
                collection_sort = collection_sort
                Exit Function
            End If
            ReDim intxt(maxpos)
            For spos = 0 To maxpos
                ' Collection indexes start at 1 while the array starts at 0, hence the offset.
                intxt(spos) = incoll(spos + 1)
            Next spos
            comp = New AQTComparer(IgnoreCase)
            Array.Sort(intxt, comp)
            For spos = 0 To maxpos
                collection_sort.Add(intxt(spos))
            Next spos
        Catch ex As Exception
            collection_sort = incoll
        End Try

    End Function

    ''' <summary>
    ''' Sorts through an index array with the private do_sort overload and returns a new collection
    ''' whose items follow the sorted order, comparing ToString values without case. A Nothing input
    ''' makes incoll.Count throw; the Catch then returns incoll, which is Nothing.
    ''' </summary>
    Function collection_sort2(ByVal incoll As Collection, Optional ByVal IgnoreCase As Boolean = True) As Collection
        Try
            Dim numvals As Integer
            Dim intxt() As Integer
            Dim spos As Integer
            Dim maxpos As Integer
            maxpos = incoll.Count
            collection_sort2 = New Collection
            If maxpos = 0 Then
                collection_sort2 = collection_sort2
                Exit Function
            End If
            numvals = maxpos
            ' The array is sized maxpos+1 so it can use positions 1..maxpos, matching the 1-based
            ' collection. Position 0 is unused.
            ReDim intxt(maxpos)
            For spos = 1 To maxpos
                intxt(spos) = spos
            Next spos
            do_sort(numvals, incoll, intxt)
            For spos = 1 To maxpos
                collection_sort2.Add(incoll(intxt(spos)))
            Next spos
        Catch ex As Exception
            collection_sort2 = incoll
        End Try
    End Function

    ''' <summary>
    ''' Returns a new collection of the string items that match_filter accepts for the filter. An
    ''' empty filter, the literal text "Filter objects", or an empty input returns the same
    ''' collection instance unchanged. Any exception, including an item that is not a string, also
    ''' returns the input unchanged.
    ''' </summary>
    Function collection_filter(ByVal incoll As Collection, ByVal filter As String) As Collection
        Dim obj As String
        Try

            If incoll Is Nothing Then
                collection_filter = Nothing
                Exit Function
            End If
            If filter = "" Or filter = "Filter objects" Or incoll.Count = 0 Then
                collection_filter = incoll
                Exit Function
            End If

            collection_filter = New Collection
            For Each obj In incoll
                If match_filter(obj, filter) Then
                    collection_filter.Add(obj)
                End If
            Next
        Catch ex As Exception
            collection_filter = incoll
        End Try
    End Function

    ''' <summary>
    ''' Works on a collection of collections, where item 1 of each inner collection is the name
    ''' tested against the filter. The filter is split on commas into several patterns and passed as
    ''' an array to match_filter. Inner collections with no items are skipped. The literal texts
    ''' "Filter objects" and "Filter schemas" are treated like an empty filter.
    ''' </summary>
    Function collection_filter2(ByVal incoll As Collection, ByVal filter As String) As Collection
        Dim sarr As String()
        Dim obj As Collection
        Dim name As String
        Try

            If incoll Is Nothing Then
                collection_filter2 = Nothing
                Exit Function
            End If
            If filter = "" Or filter = "Filter objects" Or filter = "Filter schemas" Or incoll.Count = 0 Then
                collection_filter2 = incoll
                Exit Function
            End If

            collection_filter2 = New Collection
            sarr = Split(filter, ",")
            For Each obj In incoll
                If obj.Count > 0 Then
                    name = obj(1)
                    If match_filter(name, sarr) Then
                        collection_filter2.Add(obj)
                    End If
                End If
            Next
        Catch ex As Exception
            collection_filter2 = incoll
        End Try
    End Function

    ''' <summary>
    ''' Wraps s in double quotes only when test_string occurs in it, so add_delim("a,b", ",") gives
    ''' "a,b" enclosed in quotes while "ab" comes back as is. Double quotes already inside s are not
    ''' doubled.
    ''' </summary>
    Function add_delim(ByRef s As String, ByRef test_string As String) As String
        If InStr(s, test_string) > 0 Then
            add_delim = """" & s & """"
        Else
            add_delim = s
        End If
    End Function

    ''' <summary>
    ''' Returns a 256-character lookup string built from hex by HexToStr. Position c+1 holds the
    ''' translated character for character code c. Translate_EBCDIC_Ascii indexes it this way.
    ''' </summary>
    Function ASCII_To_EBCDIC_Table() As String
        ASCII_To_EBCDIC_Table = _
       HexToStr("00010203372D2E2F1605250B0C0D0E0F") & _
       HexToStr("101112133C3D322618193F271C1D1E1F") & _
       HexToStr("405A7F7B5B6C507D4D5D5C4E6B604B61") & _
       HexToStr("F0F1F2F3F4F5F6F7F8F97A5E4C7E6E6F") & _
       HexToStr("7CC1C2C3C4C5C6C7C8C9D1D2D3D4D5D6") & _
       HexToStr("D7D8D9E2E3E4E5E6E7E8E9ADE0BD5F6D") & _
       HexToStr("79818283848586878889919293949596") & _
       HexToStr("979899A2A3A4A5A6A7A8A9C04FD0A107") & _
       HexToStr("202122232415061728292A2B2C090A1B") & _
       HexToStr("30311A333435360838393A3B04143EE1") & _
       HexToStr("4142434445464748495152535455565758596263646566676869707172737475") & _
       HexToStr("767778808A8B8C8D8E8F909A9B9C9D9E") & _
       HexToStr("9FA0AAABAC4AAEAFB0B1B2B3B4B5B6B7") & _
       HexToStr("B8B9BABBBC6ABEBFCACBCCCDCECFDADB") & _
       HexToStr("DCDDDEDFEAEBECEDEEEFFAFBFCFDFEFF")
    End Function
    ''' <summary>
    ''' Same layout as ASCII_To_EBCDIC_Table, for the opposite direction: 256 characters, with
    ''' position c+1 giving the translation of code c.
    ''' </summary>
    Function EBCDIC_To_ASCII_Table() As String
        EBCDIC_To_ASCII_Table = _
       HexToStr("000102039C09867F978D8E0B0C0D0E0F") & _
       HexToStr("101112139D8508871819928F1C1D1E1F") & _
       HexToStr("80818283840A171B88898A8B8C050607") & _
       HexToStr("909116939495960498999A9B14159E1A") & _
       HexToStr("20A0A1A2A3A4A5A6A7A8D52E3C282B7C") & _
       HexToStr("26A9AAABACADAEAFB0B121242A293B5E") & _
       HexToStr("2D2FB2B3B4B5B6B7B8B9E52C255F3E3F") & _
       HexToStr("BABBBCBDBEBFC0C1C2603A2340273D22") & _
       HexToStr("C3616263646566676869C4C5C6C7C8C9") & _
       HexToStr("CA6A6B6C6D6E6F707172CBCCCDCECFD0") & _
       HexToStr("D17E737475767778797AD2D3D45BD6D7") & _
       HexToStr("D8D9DADBDCDDDEDFE0E1E2E3E45DE6E7") & _
       HexToStr("7B414243444546474849E8E9EAEBECED") & _
       HexToStr("7D4A4B4C4D4E4F505152EEEFF0F1F2F3") & _
       HexToStr("5C9F535455565758595AF4F5F6F7F8F9") & _
       HexToStr("30313233343536373839FAFBFCFDFEFF")
    End Function
    ''' <summary>
    ''' Like add_delim, but the opening and closing texts can be chosen and default to a double
    ''' quote. The test uses InStr, which is case-sensitive here.
    ''' </summary>
    Function enquote(ByRef s As String, ByRef delim As String, Optional ByRef sdelim As String = """", Optional ByRef edelim As String = """") As String
        If InStr(s, delim) > 0 Then
            enquote = sdelim & s & edelim
        Else
            enquote = s
        End If
    End Function
    Function enquoteD(ByRef s As String) As String
        enquoteD = """" & s & """"
    End Function
    ''' <summary>
    ''' Reads two hex digits per output character, so "414243" gives "ABC". Integer division drops a
    ''' trailing odd digit. The output is preallocated with Space and filled through Mid assignment
    ''' rather than by repeated concatenation. Chr maps values above 127 through the system code
    ''' page.
    ''' </summary>
    Function HexToStr(ByVal HexStr As String) As String
        Dim C As Integer
        Dim ThisString As String
        Dim i As Integer

        i = Len(HexStr) \ 2
        ThisString = Space(i)

        For C = 1 To i
            Mid$(ThisString, C, 1) = Chr(Val("&H" & Mid$(HexStr, C * 2 - 1, 2)))
        Next
        HexToStr = ThisString
    End Function
    ''' <summary>
    ''' Produces two uppercase hex digits per character; for example, "A" followed by a line feed
    ''' gives "410A". Hex of a value below 16 has one digit, hence the zero padding. An empty input
    ''' returns "" before the buffer is allocated.
    ''' </summary>
    Function StringToHex(ByRef s As String) As String
        Dim thisbyte As Short
        Dim thishex As String
        Dim slen As Integer
        Dim i As Integer

        slen = Len(s)
        If slen = 0 Then
            StringToHex = ""
            Exit Function
        End If
        StringToHex = Space(slen * 2)

        For i = 1 To slen
            ' Mid without a length returns the rest of the string, and Asc reads only its first
            ' character.
            thisbyte = Asc(Mid(s, i))
            thishex = Hex(thisbyte)
            If Len(thishex) = 1 Then thishex = "0" & thishex
            Mid(StringToHex, i * 2 - 1, 2) = thishex
        Next
    End Function
    ''' <summary>
    ''' Resets every element from index 0 through UBound to an empty string. The companions below do
    ''' the same for bytes, shorts, integers and booleans.
    ''' </summary>
    Sub init_array(ByRef arr() As String)
        Dim i As Short
        For i = 0 To UBound(arr)
            arr(i) = ""
        Next
    End Sub

    Sub init_array_byte(ByRef arr() As Byte)
        Dim i As Integer
        For i = 0 To UBound(arr)
            arr(i) = 0
        Next
    End Sub

    Sub init_array_int(ByRef arr() As Short)
        Dim i As Short
        For i = 0 To UBound(arr)
            arr(i) = 0
        Next
    End Sub
    Sub init_array_long(ByRef arr() As Integer)
        Dim i As Short
        For i = 0 To UBound(arr)
            arr(i) = 0
        Next
    End Sub
    Sub init_array_bool(ByRef arr() As Boolean)
        Dim i As Short
        For i = 0 To UBound(arr)
            arr(i) = False
        Next
    End Sub
    Sub init_array_short(ByRef arr() As Short)
        Dim i As Short
        For i = 0 To UBound(arr)
            arr(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' The inner loop starts at 1, so column 0 of each row keeps its value while every other column
    ''' is zeroed. init_arrayTwoDim below follows the same rule for strings.
    ''' </summary>
    Sub init_arrayTwoDim_integer(ByRef da(,) As Short)
        Dim i As Short
        Dim j As Short
        For i = 0 To UBound(da, 1)
            For j = 1 To UBound(da, 2)
                da(i, j) = 0
            Next
        Next
    End Sub
    ''' <summary>
    ''' Because t is ByRef, a Nothing argument is replaced by a new instance that the caller
    ''' receives. The SQL text, source fields and result are then reset either way.
    ''' </summary>
    Sub init_adm_sql_type(ByRef t As sysadmin.adm_sql_type)
        If t Is Nothing Then
            t = New sysadmin.adm_sql_type
        End If
        t.sql = ""
        t.source_type = ""
        t.source_num1 = 0
        t.source_num2 = 0
        t.source_num3 = 0
        t.result = ""
    End Sub
    Sub init_arrayTwoDim(ByRef da(,) As String)
        Dim i As Short
        Dim j As Short
        For i = 0 To UBound(da, 1)
            For j = 1 To UBound(da, 2)
                da(i, j) = ""
            Next
        Next
    End Sub
    ''' <summary>
    ''' Guesses whether a byte buffer is EBCDIC by looking at up to its first 20 bytes. Bytes at or
    ''' above the code of "}" or equal to the code of "@" count on one side, and all other bytes
    ''' count on the other. The buffer is judged EBCDIC when the first count is the larger. A tie or
    ''' an empty buffer gives False.
    ''' </summary>
    Function is_ebcdic(ByRef v() As Byte, ByRef lngth As Integer) As Boolean
        Dim num_one_values As Short
        Dim num_zero_values As Short
        Dim i As Short
        Dim maxch As Short
        Dim char_value As Short

        On Error GoTo err_num
        is_ebcdic = False

        'count how many one values and how many zero values in first 20 characters
        If lngth = 0 Then Exit Function
        num_one_values = 0
        num_zero_values = 0
        ' Caps the sample at 20 bytes, or at lngth when the buffer is shorter, so the loop never
        ' reads past the stated length.
        maxch = 20
        If lngth < maxch Then maxch = lngth
        For i = 1 To maxch
            char_value = v(i - 1)
            If char_value >= Asc("}") Or char_value = Asc("@") Then
                num_one_values = num_one_values + 1
            Else
                num_zero_values = num_zero_values + 1
            End If
        Next i

        is_ebcdic = (num_one_values > num_zero_values)

        Exit Function

err_num:
        err_msg_simple("is_ebcdic", Err.Description, "")
    End Function
    ''' <summary>
    ''' Breaks long text into lines of at most splitlen characters, joined with CR+LF. Text whose
    ''' total length is already within the limit is returned untouched. Each source line is split at
    ''' its last space, comma, semicolon, parenthesis or equals sign that lies outside quotes within
    ''' the limit. If there is none, the line is cut at exactly splitlen characters. On error the
    ''' input is returned unchanged.
    ''' </summary>
    Function split_to_len(ByRef instring As String, Optional ByRef splitlen As Short = 70) As String
        Dim ret_string As String
        Dim line_processed As Boolean
        Dim formatted_line As String
        Dim in_line As String
        Dim tpos As Integer
        Dim num_entries As Short
        Dim se As String
        Dim spos As Integer

        On Error GoTo err_num

        spos = 0
        line_processed = False
        formatted_line = ""
        in_line = ""
        tpos = 0
        in_line = instring

        If Len(in_line) <= splitlen Then
            split_to_len = in_line
            Exit Function
        End If

        se = ""
        num_entries = 0
        Do Until line_processed
            ' get_line advances spos through instring one LF-separated line at a time and sets
            ' line_processed after the last one. The trailing CR is removed on the next line, so
            ' CR+LF input is handled too.
            formatted_line = get_line(instring, Chr(10), spos, line_processed, False, False, False, "", False)
            formatted_line = remove_last_char(formatted_line, Chr(13))
            formatted_line = adm_unreplace_ctl_chars((formatted_line))
            Do While Len(formatted_line) <> 0
                If Len(formatted_line) <= splitlen Then
                    in_line = formatted_line
                    formatted_line = ""
                Else
                    ' Example with splitlen 10 and "select a,b from t": the last break character
                    ' within the first 10 positions is the comma at position 9. The line becomes
                    ' "select a," followed by a new line "b from t".
                    tpos = findstring_rev_any(formatted_line, splitlen, " ,;()=")
                    If tpos = 0 Then tpos = splitlen
                    in_line = Mid(formatted_line, 1, tpos)
                    formatted_line = Mid(formatted_line, tpos + 1)
                End If
                ' The first piece starts the output. Each later piece is appended after a CR+LF,
                ' and the accumulated text is passed through adm_replace_ctl_chars before each
                ' addition.
                num_entries = num_entries + 1
                If num_entries = 1 Then
                    se = adm_replace_ctl_chars(in_line)
                Else
                    se = adm_replace_ctl_chars(se)
                    se = se & Chr(13) & Chr(10) & in_line
                End If
            Loop
        Loop
        ' A trailing CR+LF on the input is kept. Line splitting alone would drop it.
        If Right(instring, 2) = vbCrLf Then
            se = se & Chr(13) & Chr(10)
        End If
        split_to_len = se

        Exit Function

err_num:
        err_msg_simple("split_to_len", Err.Description, "")
        split_to_len = instring
    End Function
    Function sql_remove_comment(ByRef db As AQTDatabase, ByRef s As String, ByRef full_line_comment As Boolean, ByRef aqtcomm As Boolean) As String

        Dim pos As Short

        On Error GoTo err_num

        full_line_comment = False
        If iscomment(db, s, aqtcomm) Then
            sql_remove_comment = ""
            full_line_comment = True
            Exit Function
        End If
        If Not aqtcomm Then
            If InStr(s, "--") Then
                pos = findstring(s, 1, outlen, "--", False, "", False, "", False, False)
                If pos Then
                    If InStrRev(s, "/*", pos) = 0 And InStr(pos, s, "*/") = 0 Then
                        sql_remove_comment = Left(s, pos - 1)
                        Exit Function
                    End If
                End If
            End If
        End If
        sql_remove_comment = s
        Exit Function

err_num:
        err_msg_simple("sql_remove_comment", Err.Description, "")
    End Function
    ''' <summary>
    ''' Drops leading comment lines and blank lines from SQL. If the very first line is already
    ''' code, the input is returned exactly as given. Otherwise the kept lines are rejoined with
    ''' CR+LF, so "-- hdr", "", "select 1", "-- tail" gives "select 1" and "-- tail". Comments after
    ''' the first code line are kept. On error the input is returned.
    ''' </summary>
    Function remove_comments_from_start_of_sql(ByRef sql As String) As String
        Dim outline As String
        Dim Outstring As String
        Dim line_processed As Boolean
        Dim formatted_line As String
        Dim cnt As Short
        Dim start_of_sql As Boolean
        Dim comment_done As Boolean
        Dim spos1 As Integer

        On Error GoTo err_num

        line_processed = False
        cnt = 0
        Outstring = ""
        formatted_line = ""
        start_of_sql = False
        spos1 = 1
        Do Until line_processed
            formatted_line = get_line(sql, vbLf, spos1, line_processed, False, False, False, "", False)
            formatted_line = remove_last_char(formatted_line, vbCr)
            cnt = cnt + 1
            ' Once the first code line is seen, start_of_sql stays True, and every later line is
            ' copied whatever it contains.
            If Not start_of_sql Then
                If iscomment(Nothing, formatted_line, False) Or Len(Trim(formatted_line)) = 0 Then
                    comment_done = True
                Else
                    If cnt = 1 Then
                        remove_comments_from_start_of_sql = sql
                        Exit Function
                    Else
                        start_of_sql = True
                        comment_done = False
                    End If
                End If
            End If
            If start_of_sql Or Not comment_done Then
                Outstring = concat(Outstring, formatted_line)
            End If
        Loop
        remove_comments_from_start_of_sql = Outstring
        Exit Function

err_num:
        err_msg_simple("remove_comments_from_start_of_sql", Err.Description, "")
        remove_comments_from_start_of_sql = sql
    End Function
    ''' <summary>
    ''' Looks for a statement delimiter in one line and returns its position, or 0, with its length
    ''' in delim_length. The quote and comment flags are ByRef, so a string or block comment left
    ''' open carries on into the next line's call. Scanning runs forward from spos or backward
    ''' toward position 1. For example, delim ";" on "select 'a;b'; x" returns 13, skipping the
    ''' semicolon inside quotes.
    ''' </summary>
    Function scan_for_delim(ByRef db As AQTDatabase, ByRef inline As String, ByVal delim As String, ByRef spos As Integer, ByRef scan_forward As Boolean, ByRef in_dquote As Boolean, ByRef in_squote As Boolean, ByRef in_comm As Boolean, ByRef delim_length As Short) As Integer
        ' NOTE: inline passed by reference (AND MODIFIED) as Do-Loop 1..Len(instring)
        ' is far SLOWER than 1..Len(instring) (on a 5000 char string)
        '----------------------------------------------------------
        Dim fullcommrem As Boolean
        Dim aqtcomm As Boolean
        Dim c As String
        Dim rest_of_line As String
        Dim start_pos, end_pos, incr, pos As Long

        On Error GoTo err_num
        aqtcomm = False  'is the comment to be ignored/passed as is?
        scan_for_delim = 0
        ' A full-line comment never holds a delimiter. When scanning backward, a trailing "--"
        ' comment is removed first so that a delimiter inside it is not found. Because inline is
        ' ByRef, that removal also changes the caller's line.
        If iscomment(db, inline, False) Then Exit Function
        If Not scan_forward Then
            inline = sql_remove_comment(db, inline, fullcommrem, aqtcomm)
        End If
        If Len(inline) = 0 Then Exit Function
        ' "/" and "go" count only at the start of the line. A "/" followed by "*" opens a block
        ' comment rather than being a delimiter. For "go", a backward scan returns 2, the position
        ' of its last character, while a forward scan returns 1.
        If delim = "/" Then
            If spos <= 1 Or Not scan_forward Then
                If Left(inline, 1) = "/" And Mid(inline, 2, 1) <> "*" Then
                    scan_for_delim = 1
                    delim_length = 1
                End If
            End If
        ElseIf delim = "go" Then
            If spos <= 1 Or Not scan_forward Then
                If LCase(Left(inline, 2)) = "go" Then
                    scan_for_delim = 1
                    delim_length = 2
                    If Not scan_forward Then
                        scan_for_delim = 2
                        Exit Function
                    End If
                End If
            End If
        ElseIf delim = " " Then
            Exit Function
        Else
            If scan_forward Then
                start_pos = spos
                end_pos = Len(inline)
                incr = 1
            Else
                start_pos = spos
                end_pos = 1
                incr = -1
            End If

            ' Character-by-character walk. A delimiter counts only outside both quote kinds and
            ' outside block comments, and each quote kind toggles only when not inside the other
            ' kind or a comment.
            For pos = start_pos To end_pos Step incr
                c = Mid(inline, pos, 1)
                If c = delim Then
                    If Not in_dquote And Not in_squote And Not in_comm Then
                        scan_for_delim = pos
                        delim_length = Len(delim)
                        Exit Function
                    End If
                ElseIf c = "'" Then
                    ' For databases whose aqt_type is "Y", a single quote preceded by a backslash
                    ' inside a string is an escaped quote, so it does not end the string.
                    If Not db Is Nothing Then
                        If db.aqt_type = "Y" And in_squote Then
                            If pos > 1 Then
                                If Mid(inline, pos - 1, 1) = "\" Then GoTo next_pos
                            End If
                        End If
                    End If
                    If Not in_dquote And Not in_comm Then
                        in_squote = Not in_squote
                    End If
                ElseIf c = """" Then
                    If Not in_squote And Not in_comm Then
                        in_dquote = Not in_dquote
                    End If
                ElseIf c = "/" Then
                    If Mid(inline, pos + 1, 1) = "*" Then
                        If Not in_dquote And Not in_squote Then
                            in_comm = scan_forward
                        End If
                    End If
                ElseIf c = "*" Then
                    If Mid(inline, pos + 1, 1) = "/" Then
                        If Not in_dquote And Not in_squote Then
                            in_comm = Not scan_forward
                        End If
                    End If
                ElseIf c = "-" Then
                    ' A "--" outside quotes and block comments starts a line comment, so the scan
                    ' stops and returns 0.
                    If Mid(inline, pos + 1, 1) = "-" Then
                        If Not in_dquote And Not in_squote And Not in_comm Then
                            Exit Function
                        End If
                    End If
                End If
next_pos:
            Next
        End If
        Exit Function

err_num:
        err_msg_simple("get_sql_line", Err.Description, "")
        Exit Function
    End Function
    ''' <summary>
    ''' Replaces each "[n]" with batch_delim_decode of the text between the brackets, working left
    ''' to right. Searching resumes after the inserted text, so decoded output is not decoded again.
    ''' A "[" with no later "]" ends the loop, leaving the rest of the text as it is.
    ''' </summary>
    Function replace_delim(ByRef v As String) As String
        Dim start_pos, spos As Integer
        Dim mid_string As String
        'this should replace ALL "[n]" strings by the "decoded" value of "n"
        start_pos = 1
        replace_delim = v
        Do Until start_pos = 0
            start_pos = InStr(start_pos, replace_delim, "[")
            If start_pos > 0 Then
                spos = InStr(start_pos, replace_delim, "]")
                If spos > 0 Then
                    mid_string = batch_delim_decode(Mid(replace_delim, start_pos + 1, spos - start_pos - 1))
                    replace_delim = Left(replace_delim, start_pos - 1) & _
                        mid_string & Mid(replace_delim, spos + 1)
                    start_pos = start_pos + Len(mid_string)
                    If Len(mid_string) = 0 Then
                        start_pos = start_pos + 1
                    End If
                Else
                    start_pos = 0
                End If
            End If
        Loop
        Exit Function
    End Function
    ''' <summary>
    ''' Encodes CR+LF, tab, semicolon, comma and double quote as the tags &lt;cr&gt;, &lt;t&gt;,
    ''' &lt;s&gt;, &lt;c&gt; and &lt;dquote&gt;. replace_adm_strings turns these tags back into
    ''' characters. A lone CR or LF is left as it is.
    ''' </summary>
    Function replace_delimiters(ByVal s As String) As String
        s = Replace(s, vbCrLf, "<cr>")
        s = Replace(s, vbTab, "<t>")
        s = Replace(s, ";", "<s>")
        s = Replace(s, ",", "<c>")
        s = Replace(s, """", "<dquote>")
        replace_delimiters = s
    End Function
    ''' <summary>
    ''' Replaces from_string only in the parts of s that lie outside pairs of delim. If the whole of
    ''' s equals from_string, the result is to_string. Example with delim "'" replacing "a" by "b":
    ''' a'a'a becomes b'a'b.
    ''' </summary>
    Function replace_outside_quotes(ByVal s As String, ByVal from_string As String, _
     ByVal to_string As String, ByVal delim As String) As String

        Dim spos As Integer
        Dim epos As Integer

        If s = from_string Then
            replace_outside_quotes = to_string
            Exit Function
        End If
        replace_outside_quotes = s
        spos = 1
        epos = 1
        ' Each round replaces from spos up to the next opening delim, then jumps past the matching
        ' closing delim. When no opening delim remains, the rest of the string is replaced in one
        ' go. An opening delim with no close leaves the remainder untouched.
        Do While spos > 0 And epos > 0
            epos = InStr(spos, replace_outside_quotes, delim)
            If epos = 0 Then
                replace_outside_quotes = Left(replace_outside_quotes, spos - 1) & _
                 Replace(Mid(replace_outside_quotes, spos), _
                 from_string, to_string)
            Else
                ' replace_range passes back the opening delim's new position in epos, so the
                ' search for the closing delim stays correct even when the replacement changed the
                ' length.
                replace_outside_quotes = replace_range(replace_outside_quotes, _
                 from_string, to_string, spos, epos, epos)
                spos = InStr(epos + 1, replace_outside_quotes, delim, vbTextCompare)
                If spos > 0 Then spos = spos + Len(delim)
            End If
        Loop
    End Function

    ''' <summary>
    ''' Replaces from_string with to_string only inside the inclusive range spos..epos, and reports
    ''' in new_epos where position epos has moved to. For example, "aaXaa" with "a" to "bb" over
    ''' 1..2 gives "bbbbXaa" and new_epos 4.
    ''' </summary>
    Function replace_range(ByVal s As String, ByVal from_string As String, _
     ByVal to_string As String, ByVal spos As Integer, ByVal epos As Integer, _
     ByRef new_epos As Integer) As String

        Dim firststr, firstfnd, laststr As String

        If spos > 1 Then firststr = Left(s, spos - 1) Else firststr = ""
        firstfnd = Replace(Mid(s, spos, epos - spos + 1), from_string, to_string)
        laststr = Mid(s, epos + 1)
        new_epos = Len(firststr) + Len(firstfnd)
        replace_range = firststr & firstfnd & laststr
    End Function
    ''' <summary>
    ''' Appends into a preallocated buffer for speed. s is padded with spaces, and strpos is the
    ''' next free position, advanced past what was written. An empty buffer starts at 1000 spaces.
    ''' When the text won't fit, the buffer grows to twice its size plus the new text's length.
    ''' Callers must trim with Left(s, strpos - 1) at the end, as the Base64 routines do.
    ''' </summary>
    Sub addstring(ByRef s As String, ByRef addstring As String, ByRef strpos As Integer)
        If Len(s) = 0 Then s = Space(1000)
        If strpos = 0 Then strpos = 1
        If strpos + Len(addstring) > Len(s) Then
            s = s & Space(Len(s) + Len(addstring))
        End If
        Mid(s, strpos) = addstring
        strpos = strpos + Len(addstring)
    End Sub

    ''' <summary>
    ''' Adds the delimiter only when s already has text, so building a list from "" needs no special
    ''' first case. An empty addstring still adds a delimiter after a non-empty s.
    ''' </summary>
    Function concat(ByRef s As String, ByRef addstring As String, Optional ByRef delim As String = vbCrLf) As String
        If Len(s) > 0 Then
            concat = s & delim & addstring
        Else
            concat = addstring
        End If
    End Function
    ''' <summary>
    ''' Copies indexes 0 through numentries inclusive, so to_array must have at least numentries+1
    ''' elements.
    ''' </summary>
    Sub copy_array(ByRef from_array() As String, ByRef to_array() As String, ByRef numentries As Short)
        Dim i As Short

        For i = 0 To numentries
            to_array(i) = from_array(i)
        Next
    End Sub
    ''' <summary>
    ''' Joins arr(1..maxpos), ignoring element 0. maxpos is UBound(arr) when numentries is 0. The
    ''' walk goes backward so that trailing empty entries are dropped while inner empty ones are
    ''' kept. For example, "a", "", "b", "" gives "a, , b". With enquote set, items containing the
    ''' delimiter are wrapped in double quotes.
    ''' </summary>
    Function delimited_list(ByRef arr() As String, Optional ByRef delim As String = ", ", Optional ByRef numentries As Short = 0, Optional ByRef enquote As Boolean = False) As String
        Dim maxpos As Short
        Dim spos As Short
        Dim str_val As String
        If numentries = 0 Then
            maxpos = UBound(arr)
        Else
            maxpos = numentries
        End If

        delimited_list = ""
        ' The list is built by prepending, which keeps the output in forward order.
        For spos = maxpos To 1 Step -1
            If Len(delimited_list) > 0 Or Len(arr(spos)) > 0 Then
                str_val = arr(spos)
                If enquote And InStr(str_val, delim) > 0 Then str_val = """" & arr(spos) & """"
                If Len(delimited_list) = 0 Then
                    delimited_list = str_val
                Else
                    delimited_list = str_val & delim & delimited_list
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Joins every item's ToString with the delimiter in collection order, including empty items.
    ''' Items containing the delimiter are quoted when enquote is set.
    ''' </summary>
    Function delimited_list_obj(ByRef obj As Collection, _
     Optional ByRef delim As String = ", ", _
     Optional ByRef enquote As Boolean = False) As String

        Dim value As Object
        delimited_list_obj = ""
        Dim d_l As String
        Dim str_val As String
        d_l = ""
        For Each value In obj
            If d_l <> "" Then
                d_l = d_l & delim
            End If
            str_val = value.ToString
            If enquote And InStr(str_val, delim) > 0 Then
                str_val = """" & str_val & """"
            End If
            d_l = d_l & str_val
        Next
        delimited_list_obj = d_l
    End Function
    ''' <summary>
    ''' Joins positive entries from index 1 upward, so zeros, negatives and element 0 are left out.
    ''' </summary>
    Function delimited_list_int(ByRef arr() As Short, Optional ByRef delim As String = ", ") As String
        Dim maxpos As Short
        Dim spos As Short
        delimited_list_int = ""
        maxpos = UBound(arr)
        For spos = 1 To maxpos
            If arr(spos) > 0 Then
                If Len(delimited_list_int) = 0 Then
                    delimited_list_int = CStr(arr(spos))
                Else
                    delimited_list_int = delimited_list_int & delim & CStr(arr(spos))
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Pads with trailing spaces up to length l. Longer strings are returned whole and never cut.
    ''' </summary>
    Function fixedlen(ByRef s As String, ByRef l As Short) As String
        Dim extra As Integer
        fixedlen = s
        extra = l - Len(s)
        If extra > 0 Then
            fixedlen = fixedlen & Space(extra)
        End If
    End Function
    ''' <summary>
    ''' Finds sstring in fstring from spos while skipping quoted text. It can also skip text inside
    ''' parentheses or square brackets. The return value is the match position, or 0. outlen is set
    ''' to Len(sstring) on success, 0 when sstring does not occur at all, and 1 when the scan
    ''' reached the end without a usable match. Other routines here pass their outlen variable just
    ''' to satisfy the signature.
    ''' </summary>
    Function findstring(ByRef fstring As String, _
     ByVal spos As Integer, ByRef outlen As Short, ByRef sstring As String, _
     Optional ByRef ignoreinbrak As Boolean = False, Optional ByRef sstring2 As String = "", _
     Optional ByRef fdelim As Boolean = False, _
     Optional ByRef xstring As String = "", _
     Optional ByRef ignoreinsquarebrak As Boolean = False, _
     Optional ByRef ignorecase As Boolean = False) _
     As Integer

        'return 0 if fstring NOT found
        'outlen = length of found string in fstring
        Dim s1 As Integer
        Dim s1a As Integer
        Dim s2 As Integer
        Dim s3 As Integer
        Dim s4 As Integer
        Dim s5 As Integer
        Dim s2a, s3a As Integer
        Dim ls1, ls2 As Integer
        Dim inquote, insquote, ignoreinsquarebrakVal, s5a As Boolean
        Dim qpos, sqpos As Integer
        Dim xpos, spos2 As Integer
        Dim opencount, closecount As Short
        Dim closebrakcount As Short
        Dim squarecount As Short
        Dim compare_method As Integer

        findstring = 0
        opencount = 0
        closebrakcount = 0
        outlen = 0
        If ignorecase Then
            compare_method = vbTextCompare
        Else
            compare_method = vbBinaryCompare
        End If
        ' When searching for ")" with ignoreinbrak, each match also closes one open parenthesis.
        ' The result is the ")" that balances the text from spos. For example, searching
        ' "(a(b)c)d" from 2 skips the ")" at 5 and returns 7.
        ignoreinsquarebrakVal = ignoreinbrak And sstring = ")"
        s5a = ignoreinsquarebrak And sstring = "]"
        If Len(sstring2) > 0 Then
            ls2 = True
        Else
            ls2 = False
        End If
        squarecount = 0
        Do
            ' New matches of sstring are looked for only while no parenthesis is open. Inside
            ' parentheses, s1 is 0, so only the bracket and quote positions move the scan forward.
            If opencount = 0 And closebrakcount = 0 And closecount = 0 Then
                If Len(sstring) > 0 Then
                    s1 = InStr(spos, fstring, sstring, compare_method)
                Else
                    s1 = 0
                End If
                ls1 = 1
                If ls2 Then
                    ' When sstring2 is given, its case-insensitive match is used in place of
                    ' sstring's match if sstring was not found or if the sstring2 match lies after
                    ' it. ls1 then takes sstring2's length.
                    s1a = InStr(spos, fstring, sstring2, vbTextCompare)
                    If s1a > 0 Then
                        If s1 = 0 Or s1a > s1 Then
                            s1 = s1a
                            ls1 = Len(sstring2)
                        End If
                    End If
                End If
                If s1 = 0 Then Exit Do
            Else
                s1 = 0
            End If

            'is there a quote in fstring?
            s2 = 0
            s3 = 0
            xpos = 0
            ' s1a is reused here to hold the next single-quote position, after its use above for
            ' sstring2.
            s1a = InStr(spos, fstring, "'")
            sqpos = InStr(spos, fstring, """")
            If ignoreinbrak Then
                s2 = InStr(spos, fstring, "(")
                s3 = InStr(spos, fstring, ")")
            End If
            If ignoreinsquarebrak Then
                s2a = InStr(spos, fstring, "[")
                s3a = InStr(spos, fstring, "]")
            End If
            If fdelim Then
                xstring = ""
                If xstring <> "" Then
                    xpos = InStr(spos, fstring, xstring, vbTextCompare)
                End If
            End If
            ' s4 is the nearest of all interesting positions: the match, either quote, either
            ' parenthesis and either square bracket. Len+1 means none remain.
            s4 = Len(fstring) + 1
            If s1 > 0 Then s4 = s1
            If sqpos > 0 And sqpos < s4 Then s4 = sqpos
            If s1a > 0 And s1a < s4 Then s4 = s1a
            If s2 > 0 And s2 < s4 Then s4 = s2
            If s3 > 0 And s3 < s4 Then s4 = s3
            If xpos > 0 And xpos < s4 Then s4 = xpos
            If s2a > 0 And s2a < s4 Then s4 = s2a
            If s3a > 0 And s3a < s4 Then s4 = s3a

            If s4 = Len(fstring) + 1 Then
                findstring = 0
                outlen = 1
                Exit Do
            End If

            ' The cases are tried in order, so when a match and a bracket share a position, the
            ' match case wins. This is how a search for "(" returns the parenthesis itself.
            Select Case s4
            Case s1
                If ignoreinsquarebrakVal And opencount > 0 Then opencount = opencount - 1
                If s5a And squarecount > 0 Then squarecount = squarecount - 1
                If closebrakcount = 0 And opencount = 0 And closecount = 0 And squarecount = 0 Then
                    ' With ls1 of 1, as for a plain sstring match, this is the match's start
                    ' position.
                    findstring = s4 + (ls1 - 1)
                    outlen = Len(sstring)
                    Exit Do
                End If
            ' A quote jumps the scan to its closing quote, so anything between is ignored. An
            ' unclosed quote ends the search with 0.
            Case s1a 'found a single quote
                s4 = InStr(s4 + 1, fstring, "'")
                If s4 = 0 Then
                    findstring = 0
                    Exit Do
                End If
            Case sqpos
                s4 = InStr(s4 + 1, fstring, """")
                If s4 = 0 Then
                    findstring = 0
                    Exit Do
                End If
            ' Opening parentheses are counted. A match is accepted only after they are closed
            ' again.
            Case s2
                If closebrakcount = 0 And closecount = 0 Then
                    opencount = opencount + 1
                End If
            Case s3
                If closebrakcount = 0 And closecount = 0 And opencount > 0 Then
                    opencount = opencount - 1
                End If
            Case xpos
                findstring = s4 + (ls1 - 1)
                outlen = Len(xstring)
                Exit Do
            Case s2a
                If closecount = 0 Then
                    squarecount = squarecount + 1
                End If
            Case s3a
                If closecount = 0 And squarecount > 0 Then
                    squarecount = squarecount - 1
                End If
            End Select
            ' The scan resumes just after whatever was handled. For a quote this is after the
            ' closing quote.
            spos = s4 + ls1
        Loop
    End Function
    ''' <summary>
    ''' Returns the first case-insensitive match of sstring whose preceding text, from spos, holds
    ''' an even number of single quotes and an even number of double quotes, which means it lies
    ''' outside quoted text. For example, in "a 'x' x" the first x at 4 is skipped and 6 is
    ''' returned. No such match gives 0.
    ''' </summary>
    Function findstring_test(ByRef fstring As String, _
     ByVal spos As Integer, ByRef sstring As String) _
     As Integer
        Dim p As Integer
        Dim searchpos As Integer = spos

        Do While True
            p = InStr(searchpos, fstring, sstring, vbTextCompare)
            If p = 0 Then Exit Do
            Dim s, sch As String
            Dim count As Integer
            s = Mid(fstring, spos, p - spos)
            sch = "'"
            count = count_char(s, sch)
            If count Mod 2 = 0 Then
                sch = """"
                count = count_char(s, sch)
                If count Mod 2 = 0 Then
                    findstring_test = p
                    Exit Do
                End If
            End If
            searchpos = p + 1
        Loop
    End Function
    ''' <summary>
    ''' Searches backward from spos for sstring, ignoring case, and skips over quoted sections. For
    ''' example, in "x='a;b';" a ";" search from 8 returns 8. From 7 it returns 0, because the only
    ''' other ";" is inside quotes.
    ''' </summary>
    Function findstring_rev(ByRef fstring As String, _
     ByVal spos As Integer, ByRef sstring As String) _
     As Integer
        Dim s1, s2, s3 As Integer
        Dim inquote, insquote As Boolean
        Dim qpos, sqpos As Integer
        Dim ls1 As Integer

        findstring_rev = 0
        ls1 = Len(sstring)
        If ls1 < 1 Or spos = 0 Then Exit Function
        Do While True
            s1 = InStrRev(fstring, sstring, spos, vbTextCompare)
            If s1 = 0 Then
                Exit Do
            End If
            s2 = InStrRev(fstring, "'", spos, vbBinaryCompare)
            s3 = InStrRev(fstring, """", spos)
            ' qpos is the rightmost of the last match, the last single quote and the last double
            ' quote. Whichever wins decides the case below.
            qpos = s1
            If s3 > qpos Then qpos = s3
            If s2 > qpos Then qpos = s2
            Select Case qpos
            Case s1
                findstring_rev = qpos
                Exit Do
            ' A quote nearer than the match means the match may be quoted, so the scan jumps to
            ' the opening partner of that quote and continues before it. A quote with no partner
            ' ends the search with 0.
            Case s2
                qpos = InStrRev(fstring, "'", qpos - 1, vbBinaryCompare)
                If qpos = 0 Then
                    Exit Do
                End If
            Case s3
                qpos = InStrRev(fstring, """", qpos - 1)
                If qpos = 0 Then
                    Exit Do
                End If
            End Select
            spos = qpos - ls1
            If spos < 1 Then
                Exit Do
            End If
        Loop
    End Function
    ''' <summary>
    ''' Walks forward from position 1 to spos, tracking quote state, and returns the last position
    ''' outside quotes whose character equals string1 or string2, ignoring case. Only single
    ''' characters can match, because each step compares one character.
    ''' </summary>
    Function findstring_rev2(ByRef fstring As String, _
     ByVal spos As Integer, ByRef string1 As String, ByRef string2 As String) _
     As Integer
        Dim i As Integer
        Dim thischar As String
        Dim inquote, insquote As Boolean
        Dim lstring1, lstring2 As String

        findstring_rev2 = 0
        lstring1 = LCase(string1)
        lstring2 = LCase(string2)
        For i = 1 To spos
            thischar = LCase(Mid(fstring, i, 1))
            Select Case thischar
            Case "'"
                insquote = Not insquote
            Case """"
                inquote = Not inquote
            Case lstring1, lstring2
                If insquote = False And inquote = False Then findstring_rev2 = i
            End Select
        Next
    End Function
    ''' <summary>
    ''' Like findstring_rev2, but the candidate characters are every character of search_string.
    ''' split_to_len uses it to find the last break point, such as a space, comma or parenthesis, at
    ''' or before the line limit. 0 means none.
    ''' </summary>
    Function findstring_rev_any(ByRef fstring As String, _
     ByVal spos As Integer, ByRef search_string As String) _
     As Integer
        Dim i As Integer
        Dim thischar As String
        Dim inquote, insquote As Boolean
        Dim lsearch As String

        findstring_rev_any = 0
        lsearch = LCase(search_string)
        For i = 1 To spos
            thischar = LCase(Mid(fstring, i, 1))
            Select Case thischar
            Case "'"
                insquote = Not insquote
            Case """"
                inquote = Not inquote
            Case Else
                If InStr(lsearch, thischar) > 0 Then
                    If insquote = False And inquote = False Then _
                     findstring_rev_any = i
                End If
            End Select
        Next
    End Function

    ''' <summary>
    ''' Returns the first case-insensitive match of sstring that is not between a pair of delim.
    ''' Each delim found toggles the inside state. Example with delim "|": in "a|b|b" the b at 3 is
    ''' inside and is skipped, so 5 is returned. Empty inputs or a spos past the end give 0.
    ''' </summary>
    Function findstring_delim(ByRef fstring As String, _
     ByVal spos As Integer, ByRef sstring As String, ByRef delim As String) _
     As Integer
        Dim s1, s2, s4 As Integer
        Dim inquote As Boolean
        Dim which_found As Short
        Dim ls1 As Short

        findstring_delim = 0
        inquote = False
        ls1 = Len(delim)
        If Len(fstring) = 0 Then Exit Function
        If Len(sstring) = 0 Then Exit Function
        If ls1 = 0 Then Exit Function
        If spos > Len(fstring) Then Exit Function
        Do While True
            s1 = InStr(spos, fstring, sstring, vbTextCompare)
            s2 = InStr(spos, fstring, delim, vbTextCompare)
            s4 = Len(fstring) + 1
            which_found = 0
            If s1 > 0 Then
                s4 = s1
                which_found = 1
            End If
            If s2 > 0 And s2 < s4 Then
                s4 = s2
                which_found = 2
            End If
            ' When the match and a delimiter start at the same position, the match wins, because
            ' the delimiter must be strictly earlier to replace it.
            If which_found = 0 Then Exit Do
            Select Case which_found
            Case 1
                If Not inquote Then
                    'NOT in delimited string - search string found, OK
                    findstring_delim = s4
                    Exit Function
                End If
            Case 2
                inquote = Not inquote
            End Select
            ' The scan always advances by the delimiter's length, whichever item was found.
            spos = s4 + ls1
        Loop
    End Function
    ''' <summary>
    ''' Trims spaces first and then turns each tab, CR and LF into a space, so "
    ''' a&lt;tab&gt;b&lt;CR&gt;&lt;LF&gt;" gives "a b" followed by two spaces. A maxlen of 0 or less
    ''' means no truncation. Nothing is returned as is.
    ''' </summary>
    Function clean_text(ByRef s As String, Optional ByRef maxlen As Short = 200) As String
        Dim out_string As String
        clean_text = s
        If s Is Nothing Then Exit Function
        out_string = Replace(Trim(s), vbTab, " ")
        out_string = Replace(out_string, vbCr, " ")
        out_string = Replace(out_string, vbLf, " ")
        If maxlen > 0 Then
            clean_text = Left(out_string, maxlen)
        Else
            clean_text = out_string
        End If
    End Function
    ''' <summary>
    ''' Deletes tabs, CRs and LFs entirely instead of turning them into spaces, so joined lines run
    ''' together.
    ''' </summary>
    Function clean_text4(ByRef s As String) As String
        If s Is Nothing Then
            clean_text4 = s
            Exit Function
        End If
        clean_text4 = Replace(s, vbTab, "")
        clean_text4 = Replace(clean_text4, vbCr, "")
        clean_text4 = Replace(clean_text4, vbLf, "")
    End Function
    ''' <summary>
    ''' Removes every bracketed segment, brackets included, so "[x][y] err" gives " err". A "[" with
    ''' no "]" after it stops the removal and leaves the rest as it is.
    ''' </summary>
    Function clean_errmsg(ByVal s As String) As String
        Dim strpos As Short
        Dim endpos As Short
        strpos = InStr(s, "[")
        Do Until strpos = 0
            endpos = InStr(strpos + 1, s, "]")
            If endpos > 0 Then
                If strpos > 1 Then
                    s = Mid(s, 1, strpos - 1) & Mid(s, endpos + 1)
                Else
                    s = Mid(s, endpos + 1)
                End If
                strpos = InStr(s, "[")
            Else
                strpos = 0
            End If
        Loop
        clean_errmsg = s
    End Function
    ''' <summary>
    ''' Collapses runs of whitespace into single spaces, and with remove_comments also drops block
    ''' and line comments. Text inside quotes is copied exactly. For example, "select  a," then
    ''' CR+LF and "  b" gives "select a, b". Output stops once it reaches maxlen characters, and a
    ''' maxlen of 0 means the input's full length.
    ''' </summary>
    Function clean_text3(ByRef s As String, _
     Optional ByRef maxlen As Short = 200, _
     Optional ByRef remove_comments As Boolean = False) As String

        Dim out_string As String
        Dim spos As Integer
        Dim Text_String As String
        Dim prev_string As String
        Dim currchar As String
        Dim in_comment, in_sqlcomment As Boolean
        Dim in_squote, in_dquote, transfer_char As Boolean
        Dim real_maxlen As Integer

        out_string = ""
        prev_string = ""
        If maxlen = 0 Then
            real_maxlen = Len(s)
        Else
            real_maxlen = maxlen
        End If
        For spos = 1 To Len(s)
            currchar = Mid(s, spos, 1)
            transfer_char = True

            ' Inside a quoted string every character, including whitespace, is copied unchanged
            ' until the matching quote.
            If in_squote Then
                If currchar = "'" Then in_squote = False
            ElseIf in_dquote Then
                If currchar = """" Then in_dquote = False
            Else
                If Not in_squote And Not in_dquote Then
                    If Mid(s, spos, 2) = "/*" Then in_comment = True
                    If spos > 2 Then
                        If Mid(s, spos - 2, 2) = "*/" Then in_comment = False
                    End If
                End If
                If Not in_squote And Not in_dquote Then
                    ' A line comment ends only after a CR+LF pair. With LF-only text, it runs to
                    ' the end of the input.
                    If Mid(s, spos, 2) = "--" Then in_sqlcomment = True
                    If spos > 2 Then
                        If Mid(s, spos - 2, 2) = vbCrLf Then in_sqlcomment = False
                    End If
                End If

                ' Skipped characters jump past the prev_string update, so whitespace after a
                ' removed comment is compared with the character before the comment.
                If remove_comments And (in_comment Or in_sqlcomment) Then
                    GoTo next_char
                End If

                Select Case currchar
                Case "'"
                    If Not in_comment Then in_squote = True
                Case """"
                    If Not in_comment Then in_dquote = True
                Case vbTab, vbCr, vbLf
                    currchar = " "
                End Select

                ' A space is dropped when it follows another space, or when it is the very first
                ' character.
                If currchar = " " Then
                    If spos > 1 Then
                        If prev_string = " " Then transfer_char = False
                    Else
                        transfer_char = False
                    End If
                End If
            End If
            If transfer_char Then out_string = out_string & currchar
            If Len(out_string) >= real_maxlen Then
                Exit For
            End If
            prev_string = currchar
next_char:

        Next spos
        clean_text3 = out_string
    End Function
    ''' <summary>
    ''' Skips leading spaces, tabs, CRs and LFs; all-whitespace or empty input gives "".
    ''' </summary>
    Function clean_text_start(ByRef s As String) As String
        Dim currchar As String
        Dim spos As Integer
        spos = 1
        Do While True
            If spos > Len(s) Then
                clean_text_start = ""
                Exit Function
            End If
            currchar = Mid(s, spos, 1)
            If currchar <> vbTab And currchar <> " " And _
              currchar <> vbCr And currchar <> vbLf Then
                Exit Do
            End If
            spos = spos + 1
        Loop
        clean_text_start = Mid(s, spos)
    End Function
    ''' <summary>
    ''' Mirror of clean_text_start for the end of the string.
    ''' </summary>
    Function clean_text_end(ByRef s As String) As String
        Dim currchar As String
        Dim epos As Integer
        epos = Len(s)
        Do While True
            If epos = 0 Then
                clean_text_end = ""
                Exit Function
            End If
            currchar = Mid(s, epos, 1)
            If currchar <> vbTab And currchar <> " " And _
              currchar <> vbCr And currchar <> vbLf Then
                Exit Do
            End If
            epos = epos - 1
        Loop
        clean_text_end = Left(s, epos)
    End Function
    ''' <summary>
    ''' Splits text on CR+LF into the words and words_count variables, which are declared outside
    ''' this method, so any values they held are overwritten; at most 1000 lines are read.
    ''' Everything up to each line's last "]" is dropped, along with stray CR and LF. A blank line
    ''' goes before each "FROM TABLE" line, and empty lines are omitted.
    ''' </summary>
    Function clean_sybase_explain(ByRef s As String) As String
        Dim wnum As Short
        Dim spos As Short

        clean_sybase_explain = ""
        words_count = splitup_line_simple(s, vbCrLf, 1000, words, True, False, False, False, "", False, False, False)
        For wnum = 1 To words_count
            spos = InStrRev(words(wnum), "]")
            If spos > 0 Then
                words(wnum) = Mid(words(wnum), spos + 1)
            End If
            'remove any intermediate returns
            words(wnum) = Replace(words(wnum), vbCr, "")
            words(wnum) = Replace(words(wnum), vbLf, "")
            If Trim(words(wnum)) = "FROM TABLE" Then clean_sybase_explain = clean_sybase_explain & vbCrLf
            If words(wnum) <> "" Then
                clean_sybase_explain = clean_sybase_explain & words(wnum) & vbCrLf
            End If
        Next wnum
    End Function
    ''' <summary>
    ''' Turns each CR and each LF into a space, so a CR+LF becomes two spaces. The result is
    ''' truncated to maxlen unless maxlen is 0.
    ''' </summary>
    Function clean_text2(ByRef s As String, Optional ByRef maxlen As Short = 200) As String
        Dim out_string As String
        out_string = Replace(s, vbCr, " ")
        out_string = Replace(out_string, vbLf, " ")
        If maxlen = 0 Then
            clean_text2 = out_string
        Else
            clean_text2 = Left(out_string, maxlen)
        End If
    End Function
    ''' <summary>
    ''' A value below -1 gets 86400 seconds, one day, added. Because elap is ByRef, the caller's
    ''' variable changes too. For example, -86399.5 becomes 0.5 and is shown as "0.50".
    ''' </summary>
    Function format_elapsed(ByRef elap As Single) As String
        If elap < -1 Then elap = elap + 86400
        format_elapsed = elap.ToString("#####0.00")
    End Function
    ''' <summary>
    ''' After hyphens are removed, digits go to keypart, which is reset first, and other characters
    ''' are appended to charpart, which is not reset. So "12-ab-3" sets keypart to "123" and adds
    ''' "ab" to whatever charpart already held.
    ''' </summary>
    Sub getchars(ByRef keyval As String, Optional ByRef keypart As String = "", Optional ByRef charpart As String = "")
        Dim s As String
        Dim i As Short
        Dim c As String
        s = Replace(keyval, "-", "")
        keypart = ""
        For i = 1 To Len(s)
            c = Mid(s, i, 1)
            If IsNumeric(c) Then
                keypart = keypart & c
            Else
                charpart = charpart & c
            End If
        Next
    End Sub
    Function is_ctl_char(ByRef s As String) As Boolean
        is_ctl_char = s = " " Or s = vbCr Or s = vbLf Or s = vbTab
    End Function
    ''' <summary>
    ''' Text with no letters counts as both lower and upper case: "123" passes IsLowerCase and
    ''' IsUpperCase, and fails IsMixedCase.
    ''' </summary>
    Function IsLowerCase(ByRef s As String) As Boolean
        IsLowerCase = s = LCase(s)
    End Function
    Function IsUpperCase(ByRef s As String) As Boolean
        IsUpperCase = s = UCase(s)
    End Function
    Function IsMixedCase(ByRef s As String) As Boolean
        IsMixedCase = (s <> UCase(s)) And (s <> LCase(s))
    End Function
    ''' <summary>
    ''' "(null)" must match exactly, while "null" matches in any case.
    ''' </summary>
    Function isnullstring(ByRef s As String) As Boolean
        isnullstring = (s = "(null)" Or UCase(s) = "NULL")
    End Function
    ''' <summary>
    ''' True when the first character is y or t in any case, so "Yes", "true" and "T" pass, while ""
    ''' and "1" fail.
    ''' </summary>
    Function is_yes(ByRef s As String) As Boolean
        Dim [cchar] As String
        [cchar] = Left(LCase(s), 1)
        is_yes = ([cchar] = "y" Or [cchar] = "t")
    End Function
    Function null_to_blank(ByRef s As String) As String
        If isnullstring(s) Then
            null_to_blank = ""
        Else
            null_to_blank = s
        End If
    End Function
    ''' <summary>
    ''' Returns the earliest position, from startpos, of any single character of tstring, and sets
    ''' foundpos to that character's index in tstring. For example, "a=b;c" with "=;" gives 2 and
    ''' foundpos 1. When nothing is found, the result is 0 and foundpos is left as it was.
    ''' </summary>
    Function instr_any(ByRef sstring As String, ByRef tstring As String, _
     ByRef startpos As Integer, ByRef foundpos As Short) As Integer
        Dim t_short, min_pos, spos As Short
        min_pos = 0
        For t_short = 1 To Len(tstring)
            spos = InStr(startpos, sstring, Mid$(tstring, t_short, 1))
            If spos > 0 Then
                If spos < min_pos Or min_pos = 0 Then
                    min_pos = spos
                    foundpos = t_short
                End If
            End If
        Next t_short
        instr_any = min_pos
    End Function
    ''' <summary>
    ''' Returns the position of the searchcount-th occurrence, ignoring case. If there are fewer
    ''' occurrences, it returns the last one found. With "a,b,c,d" and ",", a count of 2 gives 4 and
    ''' a count of 5 gives 6. No occurrence gives 0.
    ''' </summary>
    Function instr_count(ByRef searchin As String, ByRef searchfor As String, _
     ByRef startpos As Integer, ByRef searchcount As Short) As Integer
        Dim thispos, spos, count As Short
        thispos = startpos
        spos = 0
        count = 1
        Do While count <= searchcount And thispos <= Len(searchin)
            thispos = InStr(thispos, searchin, searchfor, vbTextCompare)
            If thispos = 0 Then
                instr_count = spos
                Exit Function
            End If
            spos = thispos
            thispos = thispos + 1
            count = count + 1
        Loop
        instr_count = spos
    End Function
    ''' <summary>
    ''' Backward counterpart of instr_count, stepping left from startpos and returning the
    ''' searchcount-th occurrence from the right, or the last one found.
    ''' </summary>
    Function instrrev_count(ByRef searchin As String, ByRef searchfor As String, _
     ByRef startpos As Integer, ByRef searchcount As Short) As Integer
        Dim thispos, spos, count As Short
        thispos = startpos
        spos = 0
        count = 1
        Do While count <= searchcount And thispos <> 0
            thispos = InStrRev(searchin, searchfor, thispos, vbTextCompare)
            If thispos = 0 Then
                instrrev_count = spos
                Exit Function
            End If
            spos = thispos
            thispos = thispos - 1
            count = count + 1
        Loop
        instrrev_count = spos
    End Function
    ''' <summary>
    ''' Builds a comment line such as "--aqt parms,parmno=2,value=x". The dtype part, for example
    ''' dtype="int", is added only when aqt_type is "E" and a datatype is given.
    ''' </summary>
    Function parm_text(ByRef parmno As Short, ByRef parmval As String, Optional ByRef aqt_type As String = "", Optional ByRef datatype As String = "") As String
        Dim dtype As String

        dtype = ""
        If aqt_type = "E" And datatype <> "" Then
            dtype = ",dtype=""" & datatype & """"
        End If
        parm_text = "--aqt parms,parmno=" & parmno & ",value=" & parmval & dtype
    End Function
    ''' <summary>
    ''' Returns the word ending at or before spos and sets wordpos to where it starts. For example,
    ''' in "select a from", a call at 9 skips the space back to "a" and returns "a" with wordpos 8.
    ''' If only blanks lie before spos, the result is "".
    ''' </summary>
    Function prevword(ByRef s As String, ByRef spos As Integer, Optional ByRef wordpos As Integer = 0, _
    Optional ByVal ignore_ctl_chars As Boolean = False) As String
        Dim endword, startword As Integer

        Try
            endword = findnb(s, spos, -1, ignore_ctl_chars)
            If endword = 0 Then
                prevword = ""
                Exit Function
            End If
            ' With ignore_ctl_chars, a trailing comma stays part of the word, and the start is
            ' found with findb, which also treats tabs, line breaks, commas, "(" and "=" as
            ' boundaries and skips quoted and bracketed text.
            If ignore_ctl_chars Then
                If Mid(s, endword, 1) = "," Then
                    startword = findb(s, endword - 1, -1, True, True, True)
                Else
                    startword = findb(s, endword, -1, True, True, True)
                End If
            Else
                ' With no earlier space, InStrRev gives 0, so the word starts at position 1.
                startword = InStrRev(s, " ", endword)
            End If
            wordpos = startword + 1
            prevword = Mid(s, wordpos, endword - startword)
        Catch ex As Exception
            err_msg_ixsafen("prevword", Err.Description, "")
            prevword = ""
        End Try
    End Function
    ''' <summary>
    ''' "/" and "go" must stand on their own line, so they are returned with a leading CR+LF, while
    ''' other delimiters such as ";" are returned as they are.
    ''' </summary>
    Function put_semidelim(ByVal db As AQTDatabase) As String
        Dim semidelim As String

        semidelim = opt.semidelim(db)
        If semidelim = "/" Then
            put_semidelim = vbCrLf & "/"
        ElseIf semidelim = "go" Then
            put_semidelim = vbCrLf & "go"
        Else
            put_semidelim = semidelim
        End If
    End Function
    ''' <summary>
    ''' Makes a SQL string literal. By default it wraps the text in single quotes and doubles
    ''' embedded ones, so O'Neil becomes 'O''Neil'. With do_not_add_if_already_there, text that
    ''' already starts and ends with a single quote is returned unchanged.
    ''' </summary>
    Function quote_string(ByRef db As AQTDatabase, ByRef val_Renamed As String, _
      Optional ByVal do_not_add_if_already_there As Boolean = False) As String

        Dim c As String
        If do_not_add_if_already_there Then
            If val_Renamed.StartsWith("'") And val_Renamed.EndsWith("'") Then
                quote_string = val_Renamed
                Exit Function
            End If
        End If

        If Not db Is Nothing Then
            ' For type "I", text containing a single quote is wrapped in double quotes with
            ' embedded double quotes doubled, and any other text is wrapped in single quotes
            ' without doubling.
            If db.aqt_type = "I" Then
                If InStr(val_Renamed, "'") > 0 Then
                    quote_string = """" & Replace(val_Renamed, """", """""") & """"
                    Exit Function
                Else
                    quote_string = "'" & val_Renamed & "'"
                    Exit Function
                End If
            ElseIf db.aqt_type = "Y" Then
                ' For type "Y", backslashes are doubled before the standard quoting. Because the
                ' parameter is ByRef, the caller's variable receives the doubled text.
                If val_Renamed <> "" Then
                    val_Renamed = Replace(val_Renamed, "\", "\\")
                End If
            End If
        End If
        quote_string = "'" & Replace(val_Renamed, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Keeps the trailing backslash: "c:\a\b.txt" gives "c:\a\". A Unix path splits at its last "/" the same way. A name with neither gives "".
    ''' </summary>
    Function file_dir(ByRef fname As String) As String
        Dim i As Short
        ' Math.Max picks whichever separator comes last, so mixed separators work: "c:\a/b.txt"
        ' gives "c:\a/".
        i = Math.Max(InStrRev(fname, "\"), InStrRev(fname, "/"))
        If i > 0 Then
            file_dir = Left(fname, i)
        Else
            file_dir = ""
        End If
    End Function
    ''' <summary>
    ''' Returns the full path of the parent directory. On any failure, including a root directory,
    ''' whose Parent is Nothing, the input is returned unchanged.
    ''' </summary>
    Function parent_dir(ByRef dirname As String) As String
        parent_dir = dirname
        Try
            Dim dir As New System.IO.DirectoryInfo(dirname)

            If Not dir Is Nothing Then
                parent_dir = dir.Parent.FullName
                Exit Function
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Returns the text after the last "\" or "/", or the whole input when it has neither.
    ''' </summary>
    Function file_fname(ByRef fname As String) As String
        Dim i As Short
        i = Math.Max(InStrRev(fname, "\"), InStrRev(fname, "/"))
        If i > 0 Then
            file_fname = Mid(fname, i + 1)
        Else
            file_fname = fname
        End If
    End Function
    ''' <summary>
    ''' Starting at startpos and stepping by dirn (1 or -1), returns the first position that is not
    ''' a space. With ignore_ctl_chars, tabs, CRs and LFs are skipped as well. If only blanks
    ''' remain, the result is Len(s)+1 going forward or 0 going backward. A startpos of 0 or less
    ''' gives 0, while a forward startpos past the end or an empty string returns startpos as it is.
    ''' </summary>
    Function findnb(ByRef s As String, ByRef startpos As Integer, Optional ByRef dirn As Short = 1, Optional ByRef ignore_ctl_chars As Boolean = False) As Integer
        '----------------------------------------------------------------------
        'findnb
        'find next non blank in the given direction, from the given start pos
        '----------------------------------------------------------------------
        Dim slen, fstart, temppos, fincr As Integer
        Dim ch As String
        Try
            findnb = startpos
            If startpos <= 0 Then
                findnb = 0
                Exit Function
            End If
            If s = "" Then Exit Function
            If dirn = 1 Then
                slen = Len(s)
                If startpos > slen Then Exit Function
            Else
                slen = 1
                If startpos < slen Then Exit Function
            End If
            fstart = startpos
            fincr = dirn
            For temppos = fstart To slen Step fincr
                findnb = temppos
                ch = Mid(s, temppos, 1)
                If ignore_ctl_chars Then
                    If ch <> " " And ch <> vbCr And ch <> vbLf And ch <> vbTab Then Exit Function
                Else
                    If ch <> " " Then Exit Function
                End If
            Next
            ' After the loop, temppos is one step past the last position, which gives the Len+1 or
            ' 0 results.
            findnb = temppos
        Catch e As Exception
            err_msg_ixsafen("findnb", e.Message, "")
            findnb = 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the next non-blank character itself. A 0 position, meaning none backward, gives
    ''' Nothing. A forward search with none gives "", since Mid past the end is empty.
    ''' </summary>
    Function findnb_char(ByRef s As String, ByRef startpos As Integer, Optional ByRef dirn As Short = 1, Optional ByRef ignore_ctl_chars As Boolean = False) As String
        Dim nb_pos, fstart, temppos, fincr As Integer
        Dim ch As String

        findnb_char = ""
        nb_pos = findnb(s, startpos, dirn, ignore_ctl_chars)
        If nb_pos = 0 Then
            findnb_char = Nothing
        Else
            findnb_char = Mid(s, nb_pos, 1)
        End If
    End Function
    ''' <summary>
    ''' Returns the next blank position in direction dirn. With ignore_ctl_chars, tabs, line breaks,
    ''' commas, "(" and "=" also count as blanks. Characters inside quotes, or inside square
    ''' brackets, are passed over when the matching flag is set. If no blank is found, the result is
    ''' Len(s)+1 going forward or 0 going backward.
    ''' </summary>
    Function findb(ByRef s As String, ByRef startpos As Integer, Optional ByRef dirn As Short = 1, Optional ByRef ignore_ctl_chars As Boolean = False, Optional ByVal ignore_in_quote As Boolean = False, Optional ByVal ignore_in_squareBrak As Boolean = False) As Integer
        '----------------------------------------------------------------------
        'findb
        'find next blank in the given direction, from the given start pos
        '----------------------------------------------------------------------
        Dim slen, fstart, temppos, fincr As Integer
        Dim thischar As String
        Dim inquote, dquote, insquare_brak, s_brak As Boolean


        findb = startpos
        If s = "" Then Exit Function
        If dirn = 1 Then
            slen = Len(s)
            If startpos > slen Then Exit Function
        Else
            slen = 1
            If startpos < slen Then Exit Function
        End If
        inquote = False
        dquote = False
        insquare_brak = False
        s_brak = False
        fstart = startpos
        fincr = dirn
        For temppos = fstart To slen Step fincr
            findb = temppos
            thischar = Mid(s, temppos, 1)
            ' Quote and bracket state is checked before this character toggles it, so an opening
            ' quote is tested as an ordinary character and the closing quote is still skipped.
            If ((ignore_in_quote) And (inquote Or dquote)) Or _
                 ((ignore_in_squareBrak) And (insquare_brak Or s_brak)) Then
                thischar = thischar
            ElseIf ignore_ctl_chars Then
                If thischar = " " Or thischar = vbCr Or thischar = vbLf _
                  Or thischar = vbTab Or thischar = "," Or thischar = "(" _
                  Or thischar = "=" Then Exit Function
            ElseIf thischar = " " Then
                Exit Function
            End If
            If thischar = "'" Then
                inquote = Not inquote
            End If
            If thischar = """" Then
                dquote = Not dquote
            End If
            If thischar = "[" Then
                insquare_brak = Not insquare_brak
            End If
            If thischar = "]" Then
                insquare_brak = Not insquare_brak
            End If
        Next
        findb = temppos
    End Function
    ''' <summary>
    ''' Values of opt outside 0 to 6 match no case and return inval unchanged. HandleUnusualChars is
    ''' passed through to AQTUcase and AQTLcase.
    ''' </summary>
    Function docase(ByVal inval As String, ByRef opt As Short, Optional ByVal HandleUnusualChars As Boolean = False) As String
        '-----------------------------------------------------------------------
        'docase
        'This returns inval changed based on numeric option value opt    .
        '0) do nothing
        '1) lower case
        '2) upper case
        '3) lower case, first letter upper
        '4) upper case, words separated by underscore
        '5) mixed case, words concatenated
        '6) mixed case, words separated by space
        '-----------------------------------------------------------------------
        Dim outval, sval, spval, prevval As String
        Dim i, ilen As Short
        Dim num_words, num_chars As Short

        outval = inval
        docase = outval
        sval = ""
        Select Case opt
        Case 0 'do not change case
            outval = inval
        Case 1 'lower case
            outval = AQTLcase(inval, HandleUnusualChars)
        Case 2 'upper case
            outval = AQTUcase(inval, HandleUnusualChars)
        ' Uppercases the first letter and every letter after one of space, underscore, hyphen,
        ' dot, comma or parenthesis. Any "sql" in any case then becomes "SQL". For example,
        ' "my_sql_table" gives "My_Sql_Table", which then becomes "My_SQL_Table".
        Case 3 'lower case, first letter upper
            outval = AQTLcase(inval, HandleUnusualChars)
            For i = 1 To Len(inval)
                If i = 1 Then
                    Mid(outval, 1, 1) = AQTUcase(Left(inval, 1), HandleUnusualChars)
                Else
                    spval = Mid(inval, i - 1, 1)
                    If InStr(" _-.,()", spval) > 0 Then
                        Mid(outval, i, 1) = AQTUcase(Mid(outval, i, 1), HandleUnusualChars)
                    End If
                End If
            Next i
            outval = Replace(outval, "sql", "SQL", 1, -1, vbTextCompare)
        ' Spaces become underscores, and an underscore is also inserted at each lower-to-upper
        ' boundary. For example, "myTable name" gives "my_Table_name", which becomes
        ' "MY_TABLE_NAME".
        Case 4 'upper case, words separated by underscore
            inval = Replace(inval, " ", "_")
            For i = 1 To Len(inval)
                spval = Mid(inval, i, 1)
                If i > 1 Then
                    prevval = Mid(inval, i - 1, 1)
                    If spval <> "_" And prevval <> "_" Then
                        If IsLowerCase(prevval) And IsUpperCase(spval) Then
                            sval = sval & "_"
                        End If
                    End If
                End If
                sval = sval & spval
            Next i
            outval = AQTUcase(sval, HandleUnusualChars)
        Case 5 'mixed case, words concatenated
            ' Text already in mixed case with no spaces or underscores is kept as is. Otherwise
            ' each separator is dropped and the next letter is uppercased, so "order_line" gives
            ' "OrderLine".
            If InStr(inval, " ") = 0 And InStr(inval, "_") = 0 And IsMixedCase(inval) Then
                outval = inval
                Exit Function
            End If
            For i = 1 To Len(inval)
                spval = Mid(inval, i, 1)
                If i > 1 Then
                    sval = Mid(inval, i - 1, 1)
                    If sval = "_" Or sval = " " Then
                        ' The separator was appended on the previous step, so Left removes it
                        ' again before the uppercased letter is added.
                        outval = Left(outval, Len(outval) - 1) & AQTUcase(spval, HandleUnusualChars)
                    Else
                        outval = outval & AQTLcase(spval, HandleUnusualChars)
                    End If
                Else
                    outval = AQTUcase(spval, HandleUnusualChars)
                End If
            Next i
        ' Underscores become spaces, a space is inserted at each lower-to-upper boundary, and each
        ' word starts with a capital. For example, "orderLine" gives "Order Line".
        Case 6 'mixed case, words separated by space
            inval = Replace(inval, "_", " ")
            For i = 1 To Len(inval)
                spval = Mid(inval, i, 1)
                If i > 1 Then
                    sval = Mid(inval, i - 1, 1)
                    If sval = " " Or (IsLowerCase(sval) And IsUpperCase(spval)) Then
                        If sval <> " " And spval <> " " Then
                            outval = outval & " "
                        End If
                        outval = outval & AQTUcase(spval, HandleUnusualChars)
                    Else
                        outval = outval & AQTLcase(spval, HandleUnusualChars)
                    End If
                Else
                    outval = AQTUcase(spval, HandleUnusualChars)
                End If
            Next i
        End Select
        docase = outval
    End Function
    ''' <summary>
    ''' Applies one named function to parmvalue and returns the result. Unknown names, and cases
    ''' whose condition is not met, fall through to the final Return, which gives parmvalue
    ''' unchanged. Runtime errors return the error text instead of raising it. For example,
    ''' "left(3)" on "abcdef" gives "abc", and "mid(2,3)" gives "bcd".
    ''' </summary>
    Function dofunc(ByRef parmvalue As String, ByRef parmfunc As String, _
     ByRef first_parmvalue As String) As String
        '------------------------------------------------------------------------
        'dofunc
        'This returns the value of activating the parameterFunction on parmvalue.
        '------------------------------------------------------------------------
        Dim ixsafen_return, retval, func As String
        Dim Parms(4) As String
        Dim num_parm, i As Short
        Dim dateval As Date
        Dim trimdt As Boolean
        Dim datetimeval As Date
        Dim date_format As String
        Dim num_dec, decpos As Short
        Dim charpos As Short
        Dim thischar, key1, key2 As String

        On Error GoTo err_num
        'initialise variables
        func = ""
        num_parm = 0
        init_array(Parms)
        dateval = Date.FromOADate(0)
        datetimeval = Date.FromOADate(0)
        ixsafen_return = ""
        decpos = 0
        num_dec = 0
        thischar = ""
        key1 = ""
        key2 = ""
        retval = parmvalue
        ' splitup_function fills func, lowercased when it has a parameter list, along with up to
        ' four parameters in Parms(1..4) and their count in num_parm.
        splitup_function(parmfunc, func, num_parm, Parms, 4)
        ' key1 and key2 are the first two parameters with one pair of enclosing double quotes
        ' removed. A "[n]" inside them is decoded by replace_delim.
        key1 = removechar(Parms(1), """")
        If InStr(key1, "]") > 0 Then
            key1 = replace_delim(key1)
        End If
        key2 = removechar(Parms(2), """")
        If InStr(key2, "]") > 0 Then
            key2 = replace_delim(key2)
        End If
        For i = 1 To 4
            If InStr(Parms(i), "]") > 0 Then
                Parms(i) = replace_delim(Parms(i))
            End If
        Next


        Select Case LCase(func)
        Case LCase("lcase") : Return LCase(parmvalue)
        Case LCase("ucase") : Return UCase(parmvalue)
        Case "scase" : Return docase(parmvalue, 3)
        Case "left"
            If num_parm > 0 Then
                Return Left(parmvalue, CInt(Parms(1)))
            End If
        Case "mid"
            If num_parm = 1 Then
                Return Mid(parmvalue, CInt(Parms(1)))
            ElseIf num_parm = 2 Then
                Return Mid(parmvalue, CInt(Parms(1)), CInt(Parms(2)))
            End If
        Case "right"
            If num_parm > 0 Then
                Return Right(parmvalue, CInt(Parms(1)))
            End If
        Case "nib"
            If Trim(parmvalue) = "" Then
                Return "(null)"
            End If

        ' Input that IsDate cannot read is reshaped first. A value longer than 20 characters has
        ' its fraction after the last dot kept apart in ms_part. A hyphen at position 11, between
        ' date and time, becomes a space, and the remaining dots become colons. A text shaped like
        ' yyyy-mm-dd-hh.mm.ss.ffffff therefore becomes a readable date and time, with the fraction
        ' kept for later.
        Case LCase("DATE"), "date2" 'Formats AS date
            'Note: Parms(1) can be "dt1", "dt2", "dt3", "dt4" returning
            'date/time of format "YYYY-MM-DD HH:MM:SS", "YYYY-MM-DD-HH:MM:SS",
            '"YYYY-MM-DD-HH.MM.SS", "YYYY-MM-DD HH.MM.SS",
            'or "d" for date only "YYYY-MM-DD", "t" for time only "HH:MM:SS"
            Dim ms_part As String = ""
            Dim dec_places As Short = 0
            On Error GoTo dtval
            If (parmvalue = "" Or isnullstring(parmvalue)) Then
                Return "(null)"
            End If
            If Not IsDate(parmvalue) Then
                If Len(parmvalue) > 20 Then ' keep the fraction of a second apart
                    decpos = InStrRev(parmvalue, ".")
                    ms_part = Mid(parmvalue, decpos + 1)
                    If decpos > 10 Then
                        parmvalue = Left(parmvalue, decpos - 1)
                    End If
                    If Mid(parmvalue, 11, 1) = "-" Then Mid(parmvalue, 11, 1) = " "
                ElseIf Len(parmvalue) = 19 Then
                    If Mid(parmvalue, 11, 1) = "-" Then Mid(parmvalue, 11, 1) = " "
                End If
            End If
            If Not IsDate(parmvalue) Then parmvalue = Replace(parmvalue, ".", ":")
            If Not IsDate(parmvalue) Then
                Return "Not a valid date: " & parmvalue
            End If
            ' While On Error points at dtval, a failed conversion returns "Invalid date value"
            ' followed by the input.
            dateval = parmvalue
            Select Case Parms(1)
            Case "", "dt1"
                date_format = "yyyy-MM-dd HH:mm:ss"
            Case "dt2"
                date_format = "yyyy-MM-dd-HH:mm:ss"
            Case "dt3"
                date_format = "yyyy-MM-dd-HH.mm.ss"
            Case "dt4"
                date_format = "yyyy-MM-dd HH.mm.ss"
            Case "d"
                date_format = "yyyy-MM-dd"
            Case "t"
                date_format = "HH:mm:ss"
            Case Else
                date_format = Parms(1)
                ' A custom format ending in ".x" characters asks for decimal places. The count of
                ' characters after the last dot becomes dec_places, and that suffix is removed
                ' from the format, so ".xxx" means three places.
                If InStr(date_format, ".x") > 0 Then
                    'specify number of decimal places
                    decpos = InStrRev(date_format, ".")
                    If decpos > 0 Then
                        dec_places = Len(date_format) - decpos
                        date_format = Left(date_format, decpos - 1)
                    End If
                End If
            End Select
            ' "date" formats through the VB6 compatibility Format function, while "date2" uses
            ' .NET Date.ToString. The same pattern can therefore give different results. A bad
            ' pattern returns "Invalid date format".
            On Error GoTo dtfv
            If LCase(func) = "date" Then
                retval = VB6.Format(dateval, date_format)
            Else
                retval = dateval.ToString(date_format)
            End If
            On Error GoTo err_num

            ' A numeric second parameter overrides the decimal places taken from the format.
            If Parms(2) <> "" Then
                If IsNumeric(Parms(2)) Then
                    dec_places = CShort(Parms(2))
                End If
            End If
            ' The fraction is padded with zeros on the right and cut to dec_places, so "12" with 3
            ' places gives ".120". It is appended only when the format includes seconds.
            If dec_places > 0 And InStr(date_format, "ss") > 0 Then
                ms_part = Left(ms_part & "0000000000", dec_places)
                Return retval & "." & ms_part
            End If
            Return retval
        ' Each lowercase letter in the mask takes the character of parmvalue at that letter's
        ' position, where a is 1 and b is 2. Other mask characters are copied literally. For
        ' example, "1234567890" with mask "abc-def" gives "123-456". A "%" appends parmvalue from
        ' the mask position onward.
        Case "mask"
            Dim lowercase_letters As String = "abcdefghijklmnopqrstuvwxyz"
            Dim chpos As Short
            Dim ch As String

            retval = ""
            For i = 1 To Len(Parms(1))
                ch = Mid(Parms(1), i, 1)
                chpos = InStr(lowercase_letters, ch)
                If chpos > 0 Then
                    If chpos <= Len(parmvalue) Then
                        retval = retval & Mid(parmvalue, chpos, 1)
                    End If
                ElseIf ch = "%" Then
                    Return retval & Mid(parmvalue, i)
                Else
                    retval = retval & Mid(Parms(1), i, 1)
                End If
            Next
        ' rep replaces text and trans maps character by character through Translate. Both strip
        ' one pair of enclosing double quotes from their parameters, so literal commas and spaces
        ' can be passed.
        Case "rep"
            Return Replace(parmvalue, removechar(Parms(1), """"), removechar(Parms(2), """"))
        Case "trans"
            Return Translate(parmvalue, removechar(Parms(1), """"), removechar(Parms(2), """"))
        ' With a parameter, ltrim removes that prefix repeatedly, so "000120" with "0" gives
        ' "120". Without one, it trims leading spaces. rtrim below does the same at the end.
        Case "ltrim"
            charpos = Len(Parms(1))
            If charpos = 0 Then
                Return LTrim(parmvalue)
            Else
                Dim do_ltrim As Boolean = True
                retval = parmvalue
                While do_ltrim
                    If Left(retval, charpos) = Parms(1) Then
                        retval = Mid(retval, charpos + 1)
                    Else
                        do_ltrim = False
                    End If
                End While
            End If
        Case "rtrim"
            charpos = Len(Parms(1))
            If charpos = 0 Then
                Return RTrim(parmvalue)
            Else
                Dim do_rtrim As Boolean = True
                retval = parmvalue
                While do_rtrim
                    If Right(retval, charpos) = Parms(1) Then
                        retval = Left(retval, Len(retval) - charpos)
                    Else
                        do_rtrim = False
                    End If
                End While
            End If

        Case "trim"
            Return Trim(parmvalue)
        ' nis tests first_parmvalue rather than parmvalue, while nib tests the current value.
        Case "nis"
            If Trim(first_parmvalue) = "" Then
                Return "(null)"
            End If
        ' ifnull, ifempty and ifblank substitute key1: ifnull for "(null)" or "null" text or
        ' Nothing, ifempty for "", and ifblank for text that is empty after trimming.
        Case "ifnull"
            If isnullstring(parmvalue) Or parmvalue Is Nothing Then
                Return key1
            End If
        Case "debrak"
            Return removebrak(parmvalue)
        Case "ifempty"
            If parmvalue = "" Then
                Return key1
            End If
        Case "ifblank"
            If Trim(parmvalue) = "" Then
                Return key1
            End If
        Case "before"
            Return text_before(parmvalue, key1)
        Case "after"
            Return text_after(parmvalue, key1)
        Case "beforelast"
            Return text_before_last(parmvalue, key1)
        Case "afterfirst"
            Return text_after_first(parmvalue, key1)
        Case "sin" 'Translate nulls & empties to a space
            If isnullstring(parmvalue) Or parmvalue Is Nothing Or parmvalue = "" Then
                Return " "
            End If
        ' Drops the last n characters, so "abcdef" with 2 gives "abcd". If n is larger than the
        ' length, the result is "". An n of 0 or a non-numeric parameter leaves the value
        ' unchanged.
        Case "remove"
            decpos = Val(Parms(1))
            If decpos > 0 Then
                If decpos > Len(parmvalue) Then Return ""
                Return Left(retval, Len(retval) - decpos)
            End If

        ' Pads on the left with the first character of the second parameter up to the given width,
        ' so "42" with 5 and 0 gives "00042". Values already at or above the width are returned
        ' unchanged. rpad does the same on the right.
        Case "lpad"
            If IsNumeric(Parms(1)) And Parms(2) <> "" Then
                decpos = Val(Parms(1))
                charpos = decpos - Len(parmvalue)
                If charpos > 0 Then
                    retval = New String(Parms(2), charpos) & parmvalue
                    Return Right(retval, decpos)
                End If
            End If

        Case "rpad"
            If IsNumeric(Parms(1)) And Parms(2) <> "" Then
                decpos = Val(Parms(1))
                charpos = decpos - Len(parmvalue)
                If charpos > 0 Then
                    retval = parmvalue & New String(Parms(2), charpos)
                    Return Left(retval, decpos)
                End If
            End If
        ' Returns "(null)" when the trimmed value equals any of up to four non-blank parameters,
        ' ignoring case.
        Case "nullif"
            If Not parmvalue Is Nothing Then
                For decpos = 1 To 4
                    If Parms(decpos).Trim <> "" Then
                        If parmvalue.Trim.ToLower = Parms(decpos).Trim.ToLower Then
                            retval = "(null)"
                        End If
                    End If
                Next
            End If
        End Select
        Return retval

' The error handlers sit after the final Return, so they are reached only through On Error jumps.
err_num:
        Return Err.Description
dtval:
        Return "Invalid date value: " & parmvalue
dtfv:
        Return "Invalid date format: " & Parms(1)
    End Function
    ''' <summary>
    ''' Removes parenthesised segments, working from the last "(" leftward, so nested groups go from
    ''' the inside out. For example, "f(a(b))x" becomes "f(a)x" and then "fx". An unclosed "("
    ''' removes everything after it.
    ''' </summary>
    Function removeinbrak(ByVal s As String) As String
        Dim pos, pos2 As Integer
        Dim extext As String

        pos = InStrRev(s, "(")
        Do Until pos = 0
            pos2 = InStr(pos, s, ")", vbTextCompare)
            If pos2 > 0 Then
                extext = Mid(s, pos2 + 1)
            Else
                extext = ""
            End If
            s = Left(s, pos - 1) & extext
            pos = InStrRev(s, "(")
        Loop
        removeinbrak = s
    End Function
    ''' <summary>
    ''' Turns tags back into characters: &lt;cr&gt; and &lt;crt&gt; into line breaks, &lt;t&gt; into
    ''' a tab, &lt;cb&gt; into a comma and space, &lt;s&gt; into a semicolon, &lt;c&gt; into a
    ''' comma, &lt;b&gt; into a space and &lt;dquote&gt; into a double quote. This reverses
    ''' replace_delimiters. The parameter is ByRef, so the caller's string is replaced as well.
    ''' </summary>
    Function replace_adm_strings(ByRef s As String) As String
        s = Replace(s, "<cr>", vbCrLf)
        s = Replace(s, "<crt>", vbCrLf & vbTab)
        s = Replace(s, "<t>", vbTab)
        s = Replace(s, "<cb>", ", ")
        s = Replace(s, "<s>", ";")
        s = Replace(s, "<c>", ",")
        s = Replace(s, "<b>", " ")
        s = Replace(s, "<dquote>", """")
        replace_adm_strings = s
    End Function
    ''' <summary>
    ''' Decodes the short bracket and punctuation tags. Like replace_adm_strings, it writes the
    ''' result back into the caller's variable.
    ''' </summary>
    Function replace_adm_strings_after(ByRef s As String) As String
        If s = "" Then
            replace_adm_strings_after = s
            Exit Function
        End If
        s = Replace(s, "<cc>", ",")
        s = Replace(s, "<lb>", "(")
        s = Replace(s, "<rb>", ")")
        s = Replace(s, "<lsb>", "[")
        s = Replace(s, "<rsb>", "]")
        s = Replace(s, "<lcb>", "{")
        s = Replace(s, "<rcb>", "}")
        s = Replace(s, "<s>", ";")
        s = Replace(s, "<c>", ",")
        replace_adm_strings_after = s
    End Function
    ''' <summary>
    ''' Hides commas, all bracket kinds, semicolons and angle brackets behind *aqt_...* markers.
    ''' This keeps them from being read as syntax while the text passes through parsing.
    ''' adm_unreplace_ctl_chars restores them exactly, unless the input already contained a marker.
    ''' </summary>
    Function adm_replace_ctl_chars(ByVal s As String) As String
        If s = "" Then
            adm_replace_ctl_chars = s
            Exit Function
        End If
        s = Replace(s, ",", "*aqt_cc*")
        s = Replace(s, "(", "*aqt_lb*")
        s = Replace(s, ")", "*aqt_rb*")
        s = Replace(s, "[", "*aqt_lsb*")
        s = Replace(s, "]", "*aqt_rsb*")
        s = Replace(s, "{", "*aqt_lcb*")
        s = Replace(s, "}", "*aqt_rcb*")
        s = Replace(s, ";", "*aqt_s*")
        s = Replace(s, "<", "*aqt_lt*")
        s = Replace(s, ">", "*aqt_gt*")
        adm_replace_ctl_chars = s
    End Function
    Function adm_unreplace_ctl_chars(ByVal s As String) As String
        If s = "" Then
            adm_unreplace_ctl_chars = s
            Exit Function
        End If
        s = Replace(s, "*aqt_cc*", ",")
        s = Replace(s, "*aqt_lb*", "(")
        s = Replace(s, "*aqt_rb*", ")")
        s = Replace(s, "*aqt_lsb*", "[")
        s = Replace(s, "*aqt_rsb*", "]")
        s = Replace(s, "*aqt_lcb*", "{")
        s = Replace(s, "*aqt_rcb*", "}")
        s = Replace(s, "*aqt_s*", ";")
        s = Replace(s, "*aqt_lt*", "<")
        s = Replace(s, "*aqt_gt*", ">")
        adm_unreplace_ctl_chars = s
    End Function
    ''' <summary>
    ''' Reorders the low three bytes of c as hex pairs, so a value stored as BBGGRR comes out as
    ''' RRGGBB. For example, 255 gives "FF0000". Values with fewer than six hex digits are
    ''' zero-padded first.
    ''' </summary>
    Function format_html_color(ByRef c As Integer) As String
        Dim s As String
        s = Hex(c)
        If Len(s) < 6 Then s = New String("0", 6 - Len(s)) & s
        format_html_color = Mid(s, 5, 2) & Mid(s, 3, 2) & Mid(s, 1, 2)
    End Function
    ''' <summary>
    ''' Returns the position of the first "." that is outside the database's identifier quote
    ''' characters and outside double quotes, so "[a.b].c" gives 6. No such dot gives 0. db must not
    ''' be Nothing.
    ''' </summary>
    Function instr_name(ByRef db As AQTDatabase, ByRef s As String) As Short
        Dim i As Integer
        Dim inbrak As Boolean
        Dim thischar As String
        For i = 1 To Len(s)
            thischar = Mid(s, i, 1)
            If thischar = db.dbms_char_left Then
                inbrak = True
            ElseIf thischar = db.dbms_char_right Then
                If inbrak Then inbrak = False
            ElseIf thischar = """" Then
                inbrak = Not inbrak
            ElseIf thischar = "." Then
                If Not inbrak Then
                    instr_name = CShort(i)
                    Exit Function
                End If
            End If
        Next i
    End Function
    ''' <summary>
    ''' Masks a connection-string password. It finds "pwd=", or failing that "password=", ignoring
    ''' case, and puts six asterisks after the "=". Everything from the next parmdelim onward is
    ''' kept. For example, "uid=a;pwd=abc;x=1" gives "uid=a;pwd=******;x=1". Without either key, the
    ''' input is returned as it is.
    ''' </summary>
    Function replace_pwd_string(ByRef s As String, ByRef parmdelim As String) As String
        Dim spos, extra_start As Integer
        Dim extra As String

        extra = ""
        spos = InStr(1, s, "pwd=", vbTextCompare)
        If spos = 0 Then spos = InStr(1, s, "password=", vbTextCompare)
        If spos > 0 Then
            extra_start = InStr(spos, s, parmdelim)
            If extra_start > 0 Then
                extra = Mid(s, extra_start)
            End If
            spos = InStr(spos, s, "=")
            replace_pwd_string = Left(s, spos) & New String("*", 6) & extra
        Else
            replace_pwd_string = s
        End If
    End Function
    ''' <summary>
    ''' Lays entries out as a comma-separated list wrapped into lines joined by CR+LF. The first
    ''' line is allowed maxlen-indent characters. Each later line starts with indent-1 spaces and is
    ''' allowed maxlen characters. An entry moves to a new line when it plus two characters for ", "
    ''' would pass the limit.
    ''' </summary>
    Function split_into_chunks(ByRef entries As Collection, _
     ByRef maxlen As Short, ByRef indent As Short) As String
        Dim finalstring, thisline As String
        Dim spos, entrychunk As Short
        finalstring = ""
        thisline = ""
        entrychunk = maxlen - indent
        For spos = 1 To entries.Count
            If Len(thisline) + Len(entries.Item(spos)) + 2 > entrychunk Then
                finalstring = concat(finalstring, thisline)
                thisline = Space(indent - 1)
                entrychunk = maxlen
            End If
            thisline = thisline & entries.Item(spos) & _
             IIf(spos < entries.Count, ", ", "")
        Next spos
        If Len(thisline) > 0 Then finalstring = concat(finalstring, thisline)

        split_into_chunks = finalstring
    End Function

    ''' <summary>
    ''' Splits text such as "Left(3,x)" into func="left" and Parms(1)="3", Parms(2)="x". The last
    ''' ")" is removed before the parameters are split on commas by splitup_line_simple. Text
    ''' without "(" becomes func as it stands, not lowercased, with no parameters.
    ''' </summary>
    Sub splitup_function(ByVal instring As String, _
    ByRef func As String, _
    ByRef parm_count As Short, _
    ByRef Parms() As String, _
    ByRef size_of_parms_array As Short)
        '--------
        ' splitup_function
        ' This splits the string instring into "func" which is the function
        ' referred to and the strings Parms(1), Parms(2), etc. which hold
        ' the parameters for the function. parm_count gets the parameter count
        '------------------------------------------------------------------------
        Dim i, j As Short
        Dim have_param As Boolean
        Dim dirn, outval As Short

        i = InStr(instring, "(")
        If i = 0 Then
            func = instring
            parm_count = 0
        Else
            func = LCase(Left(instring, i - 1))
            instring = Mid(instring, i + 1)
            instring = remove_last_char(instring, ")")
            parm_count = splitup_line_simple(instring, ",", _
             size_of_parms_array, Parms, True, False, True, False, "", False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Removes each "--" comment found outside quotes, from the dashes through the end of its line.
    ''' The line's LF goes too, so "a -- x" followed by a line "b" becomes "a b". A comment on the
    ''' last line simply truncates the text. With DoNotRemoveCommands, comments accepted by
    ''' isaqtcomm are kept and the search continues after them.
    ''' </summary>
    Function remove_comments(ByVal sqlline As String, Optional ByVal DoNotRemoveCommands As Boolean = False) As String
        '----------------------------------------------------------------------
        'remove_comments
        'remove all comments from the sqlline - whether we treat a line as a command or not
        '----------------------------------------------------------------------

        Dim spos, epos As Integer
        Dim aqtcomm As String

        spos = 1
        Do While spos > 0
            spos = findstring(sqlline, spos, outlen, "--", False)
            If spos > 0 Then
                epos = InStr(spos, sqlline, vbLf)
                If epos = 0 Then
                    If DoNotRemoveCommands Then
                        aqtcomm = Mid(sqlline, spos)
                        If isaqtcomm(aqtcomm) Then
                            Exit Do
                        End If
                    End If
                    sqlline = Left(sqlline, spos - 1)
                    spos = 0
                Else
                    If DoNotRemoveCommands Then
                        aqtcomm = Mid(sqlline, spos, epos - spos + 1)
                        If isaqtcomm(aqtcomm) Then
                            spos = spos + 2
                            Continue Do
                        End If
                    End If
                    sqlline = Left(sqlline, spos - 1) & Mid(sqlline, epos + 1)
                End If
            End If
        Loop
        remove_comments = sqlline
    End Function
    Function remove_block_comments(ByVal sqlline As String) As String
        Dim spos1, spos2 As Integer
        Dim outvalue As Short
        Try
            outvalue = 1

            Do
                spos1 = findstring(sqlline, spos1 + 1, outlen, "/*", False)
                If spos1 = 0 Then Exit Do
                spos2 = findstring(sqlline, spos1, outlen, "*/", False)
                If spos2 = 0 Then
                    sqlline = Left(sqlline, spos1 - 1)
                Else
                    sqlline = Left(sqlline, spos1 - 1) & Mid(sqlline, spos2 + 2)
                End If
                outvalue = outvalue + 1
            Loop While outvalue <= 100
            Return sqlline
        Catch ex As Exception
            err_msg_debug("remove_block_comments", ex.Message, "")
            Return sqlline
        End Try
    End Function
    ''' <summary>
    ''' Collects the leading lines that iscomment accepts, or that it flags as commands. It strips
    ''' trailing CRs and joins them with CR+LF, stopping at the first other line. Text that starts
    ''' with code gives "".
    ''' </summary>
    Function get_start_comments(ByVal db As AQTDatabase, ByVal sqlline As String) As String
        Dim tcoll As Collection
        Dim line As String
        Dim iscomm As Boolean
        Dim is_aqt As Boolean
        get_start_comments = ""
        tcoll = splitup_line_coll(sqlline, vbLf, False, False, False, "", False, False, False, False)
        For Each line In tcoll
            iscomm = iscomment(db, line, is_aqt)
            If iscomm Or is_aqt Then
                line = remove_last_char(line, vbCr)
                get_start_comments = concat(get_start_comments, line)
            Else
                Return get_start_comments
            End If
        Next
        Return get_start_comments
    End Function
    ''' <summary>
    ''' With no t, the last character is removed. With t given, it is removed only if s ends with
    ''' it, so ("a" &amp; CR, CR) gives "a". An empty t, or an empty s, gives "".
    ''' </summary>
    Function remove_last_char(ByRef s As String, Optional ByRef t As String = Nothing) As String
        remove_last_char = ""
        If Len(s) = 0 Then
            Exit Function
        End If
        If t Is Nothing Then Return Left(s, Len(s) - 1)
        If Len(t) = 0 Then Exit Function
        If s.EndsWith(t) Then
            remove_last_char = Left(s, Len(s) - Len(t))
        Else
            remove_last_char = s
        End If
    End Function

    ''' <summary>
    ''' Removes a trailing " " &amp; remove_s, ignoring case, and then trims; f reports whether it
    ''' did. For example, "select x desc" with "desc" gives "select x". The text must be longer than
    ''' the suffix plus its space.
    ''' </summary>
    Function removefromend(ByRef s As String, ByRef remove_s As String, ByRef f As Boolean) As String
        Dim strpos As Short
        strpos = CShort(Len(remove_s))
        If Len(s) > strpos + 1 Then
            If AQTStrComp(Right(s, strpos + 1), " " & remove_s, vbTextCompare) = 0 Then
                removefromend = Trim(Left(s, Len(s) - strpos - 1))
                f = True
                Exit Function
            End If
        End If
        removefromend = s
        f = False
    End Function
    ''' <summary>
    ''' Strips one outer pair when the text starts with "(" and ends with ")". It does not check
    ''' that the two belong together, so remove_enclosing_brackets confirms the match with
    ''' findstring first.
    ''' </summary>
    Function removebrak(ByRef v As String) As String
        If Len(v) > 1 Then
            If Left(v, 1) = "(" And Right(v, 1) = ")" Then
                removebrak = Mid(v, 2, Len(v) - 2)
            Else
                removebrak = v
            End If
        Else
            removebrak = v
        End If
    End Function
    ''' <summary>
    ''' Strips c from both ends only when it appears at both, and reports this through
    ''' have_remove_char. Strings shorter than two characters are returned unchanged.
    ''' </summary>
    Function removechar(ByRef v As String, ByRef c As String, Optional ByRef have_remove_char As Boolean = False) As String
        have_remove_char = False
        If Len(v) < 2 Then
            removechar = v
        ElseIf Left(v, 1) = c And Right(v, 1) = c Then
            removechar = Mid(v, 2, Len(v) - 2)
            have_remove_char = True
        Else
            removechar = v
        End If
    End Function
    ''' <summary>
    ''' Counts occurrences of Chars with a sliding window, so overlaps count: "aaa" holds "aa"
    ''' twice. Comparison ignores case unless CaseSensitive is set. An empty OrigString gives 0.
    ''' </summary>
    Function CharCount(ByVal OrigString As String, _
     ByVal Chars As String, _
     Optional ByVal CaseSensitive As Boolean = False) As Long
        Dim lLenOrig As Long, lLenCount As Long, lPos As Long, lLen As Long
        Dim sChar As String, byCompare As Byte
        Dim lCount As Long

        If OrigString = "" Then Exit Function
        lLenOrig = Len(OrigString)
        lLenCount = Len(Chars)

        ' compare case sensitive
        lLen = lLenOrig - lLenCount + 1
        byCompare = IIf(CaseSensitive, [vbBinaryCompare], _
            [vbTextCompare])

        For lPos = 1 To lLen
            sChar = Mid$(OrigString, lPos, lLenCount)
            'one match found
            If StrComp(sChar, Chars, byCompare) = 0 Then
                lCount = lCount + 1
            End If
        Next lPos
        CharCount = lCount
    End Function
    Function remove_delim(ByRef db As AQTDatabase, ByRef v As String, Optional ByRef hasquotes As Boolean = False) As String
        Dim open_delim, close_delim As String
        remove_delim = ""
        'remove delimiters from string
        hasquotes = False
        If Len(v) = 0 Then
            Exit Function
        End If
        If db Is Nothing Then
            open_delim = """"
            close_delim = """"
        Else
            open_delim = db.dbms_char_left
            close_delim = db.dbms_char_right
        End If
        ' The opening and closing delimiters are stripped independently, so text with only one of
        ' them loses just that one. Because v is ByRef, the caller's variable changes too.
        If Left(v, 1) = """" Or Left(v, 1) = open_delim Then
            v = Mid(v, 2)
            hasquotes = True
        End If
        If Right(v, 1) = """" Or Right(v, 1) = close_delim Then
            v = Mid(v, 1, Len(v) - 1)
            hasquotes = True
        End If
        remove_delim = v
    End Function
    ''' <summary>
    ''' Text outside the first "&lt;...&gt;" pair is discarded. The inside is split at its first ":"
    ''' by split_two, which also strips double quotes around the function part.
    ''' </summary>
    Sub splitup_parm_isthis_used(ByVal s As String, ByRef parmname As String, ByRef parmfunc As String)
        '-----------------------------------------------------------------------
        'splitup_parm_isthis_used
        'This splits a command line of form "<parmname:parmfunc>" into
        'its two values, or just returns the whole line as "parmfunc" if no
        'parmname value found.
        '-----------------------------------------------------------------------
        Dim gt_pos As Short
        Dim lt_pos As Short

        lt_pos = InStr(s, "<")
        gt_pos = 0
        If lt_pos > 0 Then gt_pos = InStr(lt_pos, s, ">")
        If lt_pos = 0 Or gt_pos = 0 Then
            parmname = ""
            parmfunc = s
        Else
            s = Mid(s, lt_pos + 1, (gt_pos - lt_pos) - 1)
            split_two(s, ":", parmname, parmfunc, True)
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text gives 0. CInt rounds halves to the nearest even number, so "2.5" gives 2,
    ''' and values beyond the Integer range raise an error.
    ''' </summary>
    Function string_to_long(ByRef s As String) As Integer
        If Not IsNumeric(s) Then
            string_to_long = 0
        Else
            string_to_long = CInt(s)
        End If
    End Function
    ''' <summary>
    ''' text_before and text_after_first split at the first occurrence, while text_before_last and
    ''' text_after split at the last, all ignoring case. A missing delimiter returns the whole text.
    ''' </summary>
    Function text_before(ByRef t As String, ByRef D As String) As String
        Dim p As Integer
        p = InStr(1, t, D, vbTextCompare)
        If p > 0 Then
            text_before = Left(t, p - 1)
        Else
            text_before = t
        End If
    End Function
    Function text_before_last(ByRef t As String, ByRef D As String) As String
        Dim p As Integer
        p = InStrRev(t, D, -1, vbTextCompare)
        If p > 0 Then
            text_before_last = Left(t, p - 1)
        Else
            text_before_last = t
        End If
    End Function
    ''' <summary>
    ''' Uses the last d1 and then the first d2 after it, so "a(b)(c)" with "(" and ")" gives "c".
    ''' </summary>
    Function text_between(ByRef t As String, ByRef d1 As String, ByRef d2 As String) As String
        text_between = text_before(text_after(t, d1), d2)
    End Function
    Function text_after(ByRef t As String, ByRef D As String) As String
        Dim p As Integer
        p = InStrRev(t, D, -1, vbTextCompare)
        If p = 0 Then
            text_after = t
        Else
            text_after = Mid(t, p + Len(D))
        End If
    End Function
    Function text_after_first(ByRef t As String, ByRef D As String) As String
        Dim p As Integer
        p = InStr(1, t, D, vbTextCompare)
        If p = 0 Then
            text_after_first = t
        Else
            text_after_first = Mid(t, p + Len(D))
        End If
    End Function
    ''' <summary>
    ''' Reads the date from the first 10 characters and the time from characters 12 through 19, with
    ''' dots turned into colons. A text shaped like yyyy-mm-dd-hh.mm.ss therefore parses. Nothing,
    ''' or anything IsDate rejects, gives the default Date value.
    ''' </summary>
    Function TimeStampToDate(ByVal tstamp As String) As Date
        Dim dpart, tpart, st As String
        TimeStampToDate = New Date
        If tstamp Is Nothing Then Exit Function
        dpart = Left(tstamp, 10)
        tpart = Mid(tstamp, 12, 8)
        st = dpart & " " & Replace(tpart, ".", ":")
        If IsDate(st) Then
            TimeStampToDate = Date.Parse(st)
        End If
    End Function

    ''' <summary>
    ''' Encodes each group of three characters as four Base64 characters, and adds CR+LF after every
    ''' 57 input characters, giving 76-character lines. For example, "Ma" packs to 5071104, octal
    ''' 23260400. The pairs 23, 26, 04 and 00 are indexes 19, 22, 4 and 0, giving "TWEA", and
    ''' padding then makes it "TWE=".
    ''' </summary>
    Function Base64Encode(ByRef inData As String) As String
        ' This routine encodes the string through the Base64 algorithm,
        ' returning the base 64 encoding with padding '=' characters
        ' given a string of characters.

        ' base64 is a 6-bit character set represented by characters,
        ' so 4 bytes of base64 characters may represent 3 * 8 or 24 bit, or 3 bytes

        On Error GoTo err_num
        Const Base64setarray As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"
        ' For each 3 bytes in string, place into data
        Dim outdata As String
        Dim pad As String
        Dim chunk As String
        Dim InChar As Integer
        Dim l, m, r As Integer  ' left, middle, right bytes of data being converted
        Dim x As String
        'as we construct the return value, post the position of
        'the most recently added string
        Dim strpos As Integer
        Dim starti As Integer
        Dim i As Integer
        strpos = 1
        outdata = ""
        'InChar records the step reached, for the error message
        InChar = 0
        For i = 1 To Len(inData) Step 3
            InChar = 1
            l = 65536 * Asc(Mid(inData, i, 1))
            ' MyASC turns a character missing past the end of the input into 0, so a short final
            ' group is zero-filled and later padded.
            m = 256 * MyASC(Mid(inData, i + 1, 1))
            r = MyASC(Mid(inData, i + 2, 1))
            'the three bytes as one 24 bit value
            x = CStr(l + m + r)

            InChar = 2
            'convert the value to octal, each pair of octal digits holds 6 bits
            x = Oct(CInt(x))
            InChar = 3
            ' Eight octal digits hold 24 bits, and each pair of digits is one 6-bit Base64 index.
            x = New String("0", 8 - Len(x)) & x ' pad to left to make 8 characters

            InChar = 4
            'eight octal characters equates to 24 bit, and represents 4 bytes of base64
            chunk = Mid(Base64setarray, CInt("&o" & Mid(x, 1, 2)) + 1, 1) & _
                    Mid(Base64setarray, CInt("&o" & Mid(x, 3, 2)) + 1, 1) & _
                    Mid(Base64setarray, CInt("&o" & Mid(x, 5, 2)) + 1, 1) & _
                    Mid(Base64setarray, CInt("&o" & Mid(x, 7, 2)) + 1, 1)
            InChar = 5
            addstring(outdata, chunk, strpos)

            'need to add a new line feed every 76 characters

            InChar = 6
            ' True after input positions 57, 114 and so on, but not when that group is the last
            ' one, so no trailing line break is added.
            If (i + 2) Mod 57 = 0 And i + 2 <= Len(inData) Then
                pad = vbCrLf
                addstring(outdata, pad, strpos)
            End If
        Next

        'all the data have been converted to base64 (with 4 byte representation)
        'now add padding if the length of the input string is not perfectly divisible by 3
        'padding is represented by "==" or "="
        InChar = 7

        ' addstring leaves spare spaces in the buffer, so only the strpos-1 characters actually
        ' written are kept.
        If strpos > 1 Then
            outdata = Left(outdata, strpos - 1)
        Else
            outdata = ""
        End If
        ' One leftover character gives case 0, where the last two output characters become "==".
        ' Two leftover characters give case 1, with a single "=". An exact multiple of three gives
        ' -1, with no padding.
        Select Case Len(inData) Mod 3 - 1
            Case 0
                outdata = Left(outdata, Len(outdata) - 2) & "=="
            Case 1
                outdata = Left(outdata, Len(outdata) - 1) & "="
        End Select
        Base64Encode = outdata
        Exit Function
err_num:
        err_msg_simple("b64enc", Err, InChar & _
         " Data=" & l & "+" & m & "+" & r & "+" & x & "i=" & i & _
         " Indata=" & hexdump(inData))
    End Function
    ''' <summary>
    ''' Decodes Base64 four characters at a time into three characters, using fewer when "=" padding
    ''' is present. For example, "TWE=" gives "Ma". Only CR+LF pairs, tabs and spaces are removed
    ''' first, so a bare LF is rejected as a bad character. A length that is not a multiple of four,
    ''' or a character outside the alphabet, shows a message box and returns "".
    ''' </summary>
    Function Base64Decode(ByVal base64String As String) As String
        Const base64Chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"
        Dim base64char As String
        ' Remove white space and unwanted characters from base64String.
        base64String = Replace(base64String, vbCrLf, "")
        base64String = Replace(base64String, vbTab, "")
        base64String = Replace(base64String, " ", "")

        ' The required format is 4 sextets to 3 octets

        Dim i, j As Integer ' Loop variable and output position

        Dim k As Short ' Character within the block

        Dim leftbits As String    ' Value of the block

        Dim Value As Integer       ' Numeric value of a character

        Dim base64Block As String ' The characters decoded from a block

        Dim rightBits As String   ' Value of the current character

        Dim thisChar As String      ' Individual character returned

        Dim decodedString As String      ' Final decoded string to be returned

        Dim bits As String    ' Temporary

        Dim padchars As Short ' Number of characters decoded from the block

        ' The base64String must have a length divisible by 4.
        ' If not then return.

        Dim base64StringLength As Integer = Len(base64String)
        Base64Decode = ""


        If (base64StringLength Mod 4) <> 0 Then

            MsgBox("Bad Base64 string")

            Exit Function

        End If

        j = 1

        base64Block = ""

        decodedString = ""


        ' Loop through the base64String input (each Block equals 4 sextets)
        For i = 1 To base64StringLength Step 4
            ' Initialise each block.

            padchars = 3

            leftbits = 0
            ' Process next 4 characters.

            For k = 0 To 3

                thisChar = Mid(base64String, i + k, 1)

                ' Each "=" counts as 0 in the value but lowers padchars, so the block gives one
                ' fewer output character.
                If (thisChar) = "=" Then

                    padchars = padchars - 1

                    rightBits = 0
                Else
                    rightBits = InStr(1, base64Chars, thisChar, vbBinaryCompare) - 1

                    If rightBits = -1 Then

                        ' then the thisChar must be illegal...

                        MsgBox("Base64Decode Bad character In Base64 string - " & thisChar)

                        Exit Function

                    End If

                End If


                ' These will be the 3 x octet blocks.

                leftbits = (leftbits * 64) + rightBits

            Next k

            ' The 24-bit value is rendered as six hex digits and cut into three bytes. For "TWE="
            ' this is 4D6100, which gives "M", "a" and a zero byte, and padchars 2 keeps only
            ' "Ma".
            leftbits = Hex(CInt(leftbits))

            leftbits = New String("0", 6 - Len(leftbits)) & leftbits

            ' Convert the six hex digits into three characters

            bits = Chr(CByte("&H" & Mid(leftbits, 1, 2))) & Chr(CByte("&H" & Mid(leftbits, 3, 2))) & Chr(CByte("&H" & Mid(leftbits, 5, 2)))

            base64Block = Left(bits, padchars)

            ' Add the characters of this block to decodedString.

            addstring(decodedString, base64Block, j)
        Next i

        If j > 1 Then

            decodedString = Left(decodedString, j - 1)

        Else

            decodedString = ""

        End If
        Base64Decode = decodedString
    End Function
    ''' <summary>
    ''' Returns the character code as text, or "0" for an empty string. Base64Encode relies on this
    ''' to zero-fill past the input's end.
    ''' </summary>
    Function MyASC(ByRef OneChar As String) As String
        If OneChar = "" Then
            MyASC = "0"
        Else
            MyASC = Asc(OneChar)
        End If

    End Function
    ''' <summary>
    ''' Returns the text inside the first "(" from spos and its matching ")", found by findstring
    ''' with bracket counting. For example, "f(a(b),c)" gives "a(b),c". With no "(" or no matching
    ''' ")", the result is "".
    ''' </summary>
    Function text_between_brak(ByRef t As String, Optional ByRef spos As Integer = 1) As String
        Dim lb, rb As Integer
        text_between_brak = ""
        lb = findstring(t, spos, outlen, "(", True)
        If lb > 0 Then
            rb = findstring(t, lb + 1, outlen, ")", True)
            If rb > 0 Then
                text_between_brak = Mid(t, lb + 1, rb - lb - 1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Splits at the first D, either by plain InStr or, with simplefind False, by findstring so
    ''' that quoted and bracketed text is skipped. One pair of double quotes around the second part
    ''' is removed, so name:"x y" gives name and x y. Without D, everything goes to val1.
    ''' </summary>
    Sub split_two(ByRef s As String, ByRef D As String, _
     ByRef val1 As String, ByRef val2 As String, _
     Optional ByRef simplefind As Boolean = True)
        Dim spos As Short
        If simplefind Then
            spos = InStr(s, D)
        Else
            spos = findstring(s, 1, outlen, D, True)
        End If
        If spos = 0 Then
            val1 = s
            val2 = ""
        Else
            val1 = Left(s, spos - 1)
            val2 = Mid(s, spos + Len(D))
            If Left(val2, 1) = """" And Right(val2, 1) = """" Then
                val2 = Mid(val2, 2, Len(val2) - 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits on the first D and converts both halves with Val, so "3,4" gives 3 and 4, and "7"
    ''' gives 7 and 0. The second half is taken from one character after D, so D is expected to be a
    ''' single character.
    ''' </summary>
    Sub split_two_num(ByRef s As String, ByRef D As String, _
     ByRef val1 As Short, ByRef val2 As Short)
        Dim spos As Short
        spos = InStr(s, D)
        If spos = 0 Then
            val1 = CShort(Val(s))
            val2 = 0
        Else
            val1 = CShort(Val(Left(s, spos - 1)))
            val2 = CShort(Val(Mid(s, spos + 1)))
        End If
    End Sub
    ''' <summary>
    ''' Returns the text after the last dot, or "" when there is none. Like file_name below, it
    ''' searches the whole path, directories included.
    ''' </summary>
    Function file_ext(ByRef fname As String) As String
        Dim i As Short

        Try
            i = InStrRev(fname, ".")
            If i > 0 Then
                file_ext = Mid(fname, i + 1)
                Exit Function
            End If
        Catch ex As Exception
        End Try
        file_ext = ""

    End Function
    Function file_name(ByRef fname As String) As String
        Dim i As Short
        i = InStrRev(fname, ".")
        If i > 0 Then
            file_name = Mid(fname, 1, i - 1)
        Else
            file_name = fname
        End If
    End Function
    ''' <summary>
    ''' Returns the rightmost position, no later than startpos, of any single character from
    ''' tstring, with foundpos set to that character's index in tstring. The result is 0 when none
    ''' appear.
    ''' </summary>
    Function instrrev_any(ByRef sstring As String, ByRef tstring As String, _
     ByRef startpos As Integer, ByRef foundpos As Short) As Integer
        Dim t_short, max_pos, spos As Short
        Dim s As String

        s = Left(sstring, startpos)
        max_pos = 0
        For t_short = 1 To Len(tstring)
            spos = InStrRev(s, Mid$(tstring, t_short, 1))
            If spos > 0 Then
                If spos > max_pos Then
                    max_pos = spos
                    foundpos = t_short
                End If
            End If
        Next t_short
        instrrev_any = max_pos
    End Function
    ''' <summary>
    ''' Splits only at the last backslash. fdir excludes that backslash, and a name with no
    ''' backslash has an empty fdir.
    ''' </summary>
    Sub split_filename(ByRef fullname As String, ByRef fname As String, ByRef fdir As String)
        Dim i As Short
        i = InStrRev(fullname, "\")
        fname = Mid(fullname, i + 1)
        If i > 0 Then
            fdir = Left(fullname, i - 1)
        Else
            fdir = ""
        End If
    End Sub
    ''' <summary>
    ''' Counts occurrences of c. The search restarts one character after each hit, so for a
    ''' multi-character c, overlapping matches are each counted. count_char_long and count_char_int
    ''' do the same with wider result types.
    ''' </summary>
    Function count_char(ByRef s As String, ByRef c As String) As Short
        Dim i As Integer
        Dim sum As Short
        Dim clen As Integer

        i = 1
        clen = 1
        count_char = 0

        Do Until i = 0
            i = InStr(i, s, c)
            If i > 0 Then
                count_char = count_char + 1
                i = i + clen
            End If
        Loop
    End Function
    Function count_char_long(ByRef s As String, ByRef c As String) As Integer
        Dim i As Integer
        Dim sum As Integer
        Dim clen As Integer

        i = 1
        clen = 1
        count_char_long = 0

        Do Until i = 0
            i = InStr(i, s, c)
            If i > 0 Then
                count_char_long = count_char_long + 1
                i = i + clen
            End If
        Loop
    End Function
    Function set_yn(ByRef s As Boolean, Optional ByRef lowercase As Boolean = False) As String
        If s Then
            set_yn = "Y"
        Else
            set_yn = "N"
        End If
        If lowercase Then set_yn = LCase(set_yn)
    End Function
    ''' <summary>
    ''' Maps a Boolean to the CheckState value a check box expects.
    ''' </summary>
    Function set_check(ByRef s As Boolean) As Short
        If s Then
            set_check = CheckState.Checked
        Else
            set_check = CheckState.Unchecked
        End If
    End Function
    ''' <summary>
    ''' Converts each character through the 256-character table, using its code plus one as the
    ''' index. The output is preallocated with Space and filled in place.
    ''' </summary>
    Function Translate_EBCDIC_Ascii(ByVal InText As String, ByRef ebcdic_to_ascii As Boolean) As String
        Dim i As Integer
        Dim AsciiTable As String
        Dim OutText As String

        If ebcdic_to_ascii Then
            AsciiTable = EBCDIC_To_ASCII_Table()
        Else
            AsciiTable = ASCII_To_EBCDIC_Table()
        End If

        OutText = Space(Len(InText))
        For i = 1 To Len(InText)
            Mid(OutText, i, 1) = Mid(AsciiTable, Asc(Mid(InText, i, 1)) + 1, 1)
        Next i
        Translate_EBCDIC_Ascii = OutText

    End Function
    ''' <summary>
    ''' Replaces each character of mask1 with the character at the same position in mask2. The steps
    ''' run one after another on the whole string, so "ab" translated by "ab" to "ba" gives "aa",
    ''' not "ba". A position with no partner in mask2 deletes that character.
    ''' </summary>
    Function Translate(ByRef s As String, ByRef mask1 As String, ByRef mask2 As String) As String
        Dim i As Short
        Dim retval As String
        retval = s
        For i = 1 To Len(mask1)
            retval = Replace(retval, Mid(mask1, i, 1), Mid(mask2, i, 1))
        Next
        Translate = retval
    End Function
    ''' <summary>
    ''' Text longer than maxlen is cut to maxlen-3 characters and given "..." so that the total is
    ''' exactly maxlen.
    ''' </summary>
    Function trunc(ByRef s As String, ByRef maxlen As Short) As String
        If Len(s) <= maxlen Then
            trunc = s
        Else
            trunc = Left(s, maxlen - 3) & "..."
        End If
    End Function
    Function count_char_int(ByVal s As String, ByVal c As String) As Integer
        Dim i As Integer
        Dim clen As Integer
        Dim tot As Integer

        i = 1
        clen = 1
        tot = 0

        Do While i <> 0
            i = InStr(i, s, c)
            If i > 0 Then
                tot = tot + 1
                i = i + clen
            End If
        Loop
        count_char_int = tot
    End Function

    ''' <summary>
    ''' Returns "" for Nothing and ToString otherwise, so callers don't need a null check.
    ''' </summary>
    Function get_obj_value(o As Object) As String
        If o Is Nothing Then
            Return ""
        End If
        Return o.ToString()
    End Function
    ''' <summary>
    ''' Trims the text from startpos and tests whether it starts with "select" in any case. The
    ''' Boolean is returned as the text "True" or "False", because the declared type is String.
    ''' </summary>
    Function IsSelect(s As String, Optional startpos As Short = 1) As String
        s = Mid(s, startpos).Trim
        Return s.ToLower.StartsWith("select")
    End Function
    ''' <summary>
    ''' Loads XML text into tv. Anything before the first "&lt;" is dropped first, then the tree is
    ''' rebuilt from the document element downward and fully expanded. The result is "" on success
    ''' or the error message otherwise. A parse error mentioning end of file gets extra advice about
    ''' the display limit.
    ''' </summary>
    Function ShowXMLData(s As String, ByRef tv As TreeView, CompactMode As Boolean) As String
        Dim doc As New XmlDocument
        Dim f As String
        Dim spos As Integer
        Dim root As TreeNode
        Dim rtv As String

        Try
            f = opt.defdir.value + "\data.xml"
            spos = InStr(s, "<")
            If spos > 0 Then
                s = Mid(s, spos)
            End If
            doc.LoadXml(s)
            tv.Nodes.Clear()
            tv.ImageList = dbamdi.imglAQT

            root = New TreeNode(doc.DocumentElement.Name)
            root.ImageKey = "XML"
            root.SelectedImageKey = "XML"
            tv.Nodes.Add(root)

            ShowXML_AddNode(doc.DocumentElement, root, CompactMode)
            tv.ExpandAll()
            root.EnsureVisible()
        Catch xmlEx As XmlException
            rtv = xmlEx.Message

            If xmlEx.Message.Contains("end of file") Then
                rtv = rtv & vbCrLf & vbCrLf & "This error indicates that your XML value may be truncated. " +
                    "Increase Options > Display Limits to display the entire XML value"
            End If

            Return rtv
        Catch ex As Exception
            Return ex.Message
        End Try

        Return ""

    End Function
    ''' <summary>
    ''' Adds one XML node's attributes and children beneath inTreeNode, recursing into each child.
    ''' In CompactMode, attributes go into the node's own text and a lone text child is folded into
    ''' the parent's text. Otherwise both become separate child nodes. Exceptions are swallowed, so
    ''' a failure leaves the tree partly built.
    ''' </summary>
    Private Sub ShowXML_AddNode(ByRef inXmlNode As XmlNode, _
                       ByRef inTreeNode As TreeNode, CompactMode As Boolean)
        Dim d_s As String
        Dim xNode As XmlNode
        Dim tNode As TreeNode
        Dim childNodeList As XmlNodeList
        Dim ithis As Integer
        Dim selimg As String
        Dim xatt As XmlAttribute
        Dim atts As String

        Try
            If inXmlNode.Attributes IsNot Nothing Then
                If CompactMode Then
                    'add attributes to inTreeNode
                    d_s = ""
                    For Each xatt In inXmlNode.Attributes
                        atts = xatt.Name & "=" & IIf(xatt.Value Is Nothing, "", xatt.Value)
                        d_s = d_s & atts & " "
                    Next
                    If d_s <> "" Then
                        inTreeNode.Text = inXmlNode.Name & " (" & d_s.Trim & ")"
                    End If
                Else
                    For Each xatt In inXmlNode.Attributes
                        atts = xatt.Name & "=" & IIf(xatt.Value Is Nothing, "", xatt.Value)
                        tNode = New TreeNode(atts)
                        tNode.ImageKey = "xmlatt"
                        tNode.SelectedImageKey = "xmlatt"
                        inTreeNode.Nodes.Add(tNode)
                    Next
                End If
            End If

            For Each xNode In inXmlNode.ChildNodes
                If xNode.Name = "#text" Then
                    ' Folding a lone text child returns at once, so that node gets no separate
                    ' text child.
                    If inXmlNode.ChildNodes.Count = 1 And CompactMode Then
                        'can remove a node level
                        inTreeNode.Text = inTreeNode.Text & " (" & xNode.Value & ")"
                        Return
                    End If
                    tNode = New TreeNode(xNode.Value)
                    selimg = "text"
                Else
                    tNode = New TreeNode(xNode.Name)
                    selimg = "xmlelement"
                End If
                tNode.ImageKey = selimg
                tNode.SelectedImageKey = selimg
                inTreeNode.Nodes.Add(tNode)
                ShowXML_AddNode(xNode, tNode, CompactMode)
            Next
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' True when the two times are less than two seconds apart. A time2 that cannot be read as a
    ''' date gives False.
    ''' </summary>
    Function SameTime(ByVal time1 As Date, ByVal time2 As String) As Boolean
        Dim result As Double
        Try
            result = time1.Subtract(CDate(time2)).TotalSeconds
            Return Math.Abs(result) < 2
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Compares the file's last write time with time2 using the same two-second window. Files that
    ''' ModDocLoc.IsDLFile accepts always count as the same. A missing file or bad time gives False.
    ''' </summary>
    Function SameTime(ByVal fname As String, ByVal time2 As String) As Boolean
        Dim result As Double
        Try
            If ModDocLoc.IsDLFile(fname) Then
                Return True
            End If
            result = FileDateTime(fname).Subtract(CDate(time2)).TotalSeconds
            Return Math.Abs(result) < 2
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The compare argument is not used; it delegates to the two-argument form, which always
    ''' ignores case.
    ''' </summary>
    Function AQTStrComp(ByVal string1 As String, ByVal string2 As String, ByVal compare As CompareMethod) As String
        Return ModString.AQTStrComp(string1, string2)
    End Function
    ''' <summary>
    ''' Compares lowercased copies and returns 0, -1 or 1 as text. Two Nothing values give 0, and
    ''' exactly one Nothing gives 1.
    ''' </summary>
    Function AQTStrComp(ByVal string1 As String, ByVal string2 As String) As String
        Try
            If string1 Is Nothing And string2 Is Nothing Then
                Return 0
            End If
            If string1 Is Nothing Or string2 Is Nothing Then Return 1
            string1 = AQTLcase(string1, True)
            string2 = AQTLcase(string2, True)
            If string1 = string2 Then
                Return 0
            End If
            If string1 < string2 Then Return -1
            Return 1
        Catch ex As Exception
            Return 1
        End Try

    End Function
    ''' <summary>
    ''' Nothing is returned as is. With HandleUnusualChars, a lowercase i is turned into "I" before
    ''' UCase is applied.
    ''' </summary>
    Function AQTUcase(ByVal s As String, Optional ByVal HandleUnusualChars As Boolean = False) As String
        If s Is Nothing Then Return s

        If HandleUnusualChars Then
            'Turkish and Lithuanian versions of windows can cause the i/I in 
            'UCase/LCase to behave differently – need to be explicit here,
            'so that AQT doesn’t display Lİthuanian instead of Lithuanian
            If InStr(s, "i") > 0 Then
                s = Replace(s, "i", "I")
            End If
        End If
        Return UCase(s)
    End Function
    Function AQTLcase(ByVal s As String, Optional ByVal HandleUnusualChars As Boolean = False) As String
        If s Is Nothing Then Return s
        If HandleUnusualChars Then
            If InStr(s, "I") > 0 Then
                s = Replace(s, "I", "i")
            End If
        End If
        Return LCase(s)
    End Function
    ''' <summary>
    ''' A position search that ignores case, using the same i/I handling as AQTLcase.
    ''' </summary>
    Function AQTInstr(ByVal txt As String, ByVal searchtxt As String) As Integer
        Return InStr(AQTLcase(txt, True), AQTLcase(searchtxt, True))
    End Function
    ''' <summary>
    ''' Returns the word after the first space at or after spos, so ("select a from t", 1) gives
    ''' "a". A spos of 0, or no space after spos, gives "".
    ''' </summary>
    Function get_next_word(intext As String, spos As Integer) As String
        Dim tpos As Integer
        Dim str1 As String
        get_next_word = ""
        If spos = 0 Then Exit Function
        Try
            tpos = InStr(spos, intext, " ")
            If tpos = 0 Then Exit Function
            str1 = Mid(intext, tpos).Trim

            tpos = InStr(str1, " ")
            If tpos = 0 Then
                get_next_word = str1
                Exit Function
            End If

            get_next_word = Left(str1, tpos - 1)
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Writes every item followed by the delimiter, trailing one included, so items "a" and "b+c"
    ''' give a+"b+c"+. Items containing the delimiter are wrapped in double quotes. The flags first
    ''' replace quotes with &lt;squote&gt; and &lt;dquote&gt;, and CR and LF with &lt;cr&gt; and
    ''' &lt;lf&gt;.
    ''' </summary>
    Function collection_tostring(ByVal coll As Collection, Optional ByVal delim As String = "+", Optional ByVal replace_delim As Boolean = False, Optional replace_crlf As Boolean = False) As String
        Dim result_value As String
        Dim item_value As String
        Dim obj As Object

        result_value = ""
        For Each obj In coll
            item_value = obj
            If replace_delim Then
                If Not item_value Is Nothing Then item_value = Replace(item_value, "'", "<squote>")
                If Not item_value Is Nothing Then item_value = Replace(item_value, """", "<dquote>")
                If item_value Is Nothing Then item_value = ""
            End If
            If replace_crlf Then
                If Not item_value Is Nothing Then item_value = Replace(item_value, vbCr, "<cr>")
                If Not item_value Is Nothing Then item_value = Replace(item_value, vbLf, "<lf>")
                If item_value Is Nothing Then item_value = ""
            End If
            If item_value.Contains(delim) Then
                item_value = """" & item_value & """"
            End If
            result_value = result_value & item_value & delim

        Next
        Return result_value
    End Function
    ''' <summary>
    ''' Case-insensitive search for an equal item. Nothing gives False, and an error is reported and
    ''' also yields False.
    ''' </summary>
    Function collection_contains_value(ByVal coll As Collection, searchfor As String) As Boolean
        Dim var_item As String
        Try
            If coll Is Nothing Then
                Return False
            End If

            For Each var_item In coll
                If StrComp(var_item, searchfor, CompareMethod.Text) = 0 Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            err_msg_ixsafen("collection_contains_value", ex.Message, "")
        End Try

    End Function
    ''' <summary>
    ''' Turns line breaks and tabs into spaces, then returns textwords items holding each word and
    ''' its 1-based start. findb is called with quote skipping, so "a 'b c' d" gives "a" at 1, "'b
    ''' c'" at 3 and "d" at 9. A maxentries above 0 stops the split after that many words.
    ''' </summary>
    Function split_into_words(ByVal inline As String, Optional ByVal startpos As Integer = 1, _
        Optional ByVal maxentries As Integer = 0) As Collection
        Dim epos As Integer
        Dim word_end As Integer
        Dim text As String
        Dim tw As textwords
        inline = clean_text2(inline)
        inline = Replace(inline, vbTab, " ")
        Dim retcoll As New Collection
        Try
            epos = startpos
            word_end = 1
            While epos <> 0 And word_end <> 0
                epos = findnb(inline, epos, 1, False)
                ' findnb returns the start position itself when it is already past the end, so
                ' this check is what ends the loop.
                If epos > Len(inline) Then
                    epos = 0
                End If
                If epos > 0 Then
                    word_end = findb(inline, epos, 1, False, True)
                    If word_end = 0 Then
                        text = Mid(inline, epos)
                    Else
                        text = Mid(inline, epos, word_end - epos)
                    End If
                    Dim item As New textwords
                    item.text = text
                    item.startpos = epos
                    retcoll.Add(item)
                    epos = word_end
                    If maxentries > 0 Then
                        If retcoll.Count >= maxentries Then
                            epos = 0
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            err_msg_debug("split_into_words", ex.Message, "")
        End Try

        Return retcoll
    End Function
    ''' <summary>
    ''' Repeatedly removes an outer pair of parentheses, but only while the ")" matching the first
    ''' "(" is the last character. So "((a))" gives "a", and "(a)+(b)" is kept whole. Only the input
    ''' is trimmed, not the text between rounds.
    ''' </summary>
    Function remove_enclosing_brackets(instring As String) As String
        Dim startstring As String
        Dim endpos As String

        startstring = instring.Trim
        remove_enclosing_brackets = startstring
        Try
            While True
                If Not startstring.StartsWith("(") Then
                    remove_enclosing_brackets = startstring
                    Exit While
                End If
                endpos = findstring(startstring, 2, outlen, ")", True)
                If endpos = Len(startstring) Then
                    startstring = removebrak(startstring)
                Else
                    remove_enclosing_brackets = startstring
                    Exit While
                End If

            End While
        Catch ex As Exception

        End Try


    End Function
    Friend Function IsQryFile(ByVal fname As String) As Boolean
        Return file_ext(fname).ToLower = "qry"
    End Function
    ''' <summary>
    ''' Drops lines starting with "--%" and rejoins the others with LF. Any error returns the input
    ''' unchanged.
    ''' </summary>
    Friend Function read_qry_file(ByVal instring As String) As String
        Dim line_ctr As Integer = 0
        Dim outstring As String = instring
        read_qry_file = ""
        Try
            Dim pos As Integer = 1
            Dim result_coll As Collection
            Dim line_read As String
            result_coll = splitup_line_coll(instring, vbLf, True, False, False, "", False, False, False, False)
            For Each line_read In result_coll
                If Not line_read.StartsWith("--%") Then
                    line_ctr = line_ctr + 1
                    If line_ctr > 1 Then read_qry_file = read_qry_file & vbLf
                    read_qry_file = read_qry_file & line_read
                End If
            Next
            outstring = read_qry_file
        Catch

        End Try
        read_qry_file = outstring
    End Function
    Friend Function IsIBMLic() As Boolean
        Return regname.ToLower.StartsWith("ibm corp")
    End Function

    ''' <summary>
    ''' Adds the Control, Alt and Shift flags to the key that KeysConverter reads from dataval, and
    ''' returns the combined value as text.
    ''' </summary>
    Friend Function get_keycode(kConvert As KeysConverter, ctrl As Boolean, alt As Boolean, shift As Boolean, dataval As String) As String
        Dim cval As String
        Dim aval As Object

        cval = IIf(ctrl, "Ctrl+", "") & IIf(alt, "Alt+", "") & IIf(shift, "Shift+", "") & dataval
        aval = IIf(ctrl, Keys.Control, 0) + IIf(alt, Keys.Alt, 0) + IIf(shift, Keys.Shift, 0) + kConvert.ConvertFromString(dataval)
        Return aval.ToString
    End Function
    ''' <summary>
    ''' Reverses get_keycode. Each modifier bit that is present is reported and subtracted, and the
    ''' remaining key is converted back to its name. Keys.None, or a conversion error, leaves all
    ''' outputs cleared.
    ''' </summary>
    Friend Sub interpret_keycode(kConvert As KeysConverter, ByVal codeval As Keys, ByRef ctrl As Boolean, ByRef alt As Boolean, ByRef shift As Boolean, ByRef dataval As String)
        ctrl = False : alt = False : shift = False : dataval = ""
        Try
            If codeval = Keys.None Then Return
            If (codeval And Keys.Control) > 0 Then
                ctrl = True : codeval = codeval - Keys.Control
            End If
            If (codeval And Keys.Alt) > 0 Then
                alt = True : codeval = codeval - Keys.Alt
            End If
            If (codeval And Keys.Shift) > 0 Then
                shift = True : codeval = codeval - Keys.Shift
            End If
            dataval = kConvert.ConvertToString(codeval)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows exact multiples of 1048576 as "nM" and of 1024 as "nK", and any other value as plain
    ''' digits. For example, 2097152 gives "2M", 3072 gives "3K" and 1000 gives "1000". A length of
    ''' 0 gives "0M".
    ''' </summary>
    Function format_column_length(l As Integer) As String
        Dim m As Integer
        Dim res As String = l.ToString

        Try
            m = Int(l / 1048576)
            If l = m * 1048576 Then
                res = m & "M"
                Return res
            End If
            ' Assigning to an Integer rounds the quotient, so the product check only passes for
            ' exact multiples of 1024.
            m = l / 1024
            If l = Int(m * 1024) Then
                res = m & "K"
                Return res
            End If

        Catch ex As Exception
        End Try
        Return res
    End Function
    ''' <summary>
    ''' The non-printable option takes priority. When any character from nonprint_chars is present,
    ''' all control characters are replaced, and the hex-00 options are not consulted. Otherwise,
    ''' when the hex-00 option is on, each NUL becomes the configured character, or a space when
    ''' that is blank.
    ''' </summary>
    Function replace_hex00(dataval As String) As String
        Dim newchar As String
        Dim rv As String
        If dataval Is Nothing Then Return dataval


        replace_hex00 = dataval
        If opt.replace_nonprintable.value Then
            If dataval.IndexOfAny(nonprint_chars) > -1 Then
                replace_hex00 = replace_noprint_chars(dataval)
            End If
            Return replace_hex00
        End If
        If Not opt.replace_hex00.value Then Return replace_hex00
        If InStr(dataval, vbNullChar) <= 0 Then Return replace_hex00

        newchar = opt.replace_hex00_char.value.Trim
        If newchar = "" Then newchar = " "
        replace_hex00 = Replace(dataval, vbNullChar, newchar)
    End Function
    Private Function replace_noprint_chars(instring As String) As String
        '----------------------------------------------------------------------
        'replace_noprint_chars
        'Replace all non printing characters in instring with options value
        '----------------------------------------------------------------------
        Dim i As Short
        Dim formatted_value As String
        Dim default_value As String
        default_value = opt.replace_nonprintable_chars.value
        Try
            replace_noprint_chars = instring
            ' For codes 0 through 31, the option text has its ":" replaced by the code number. For
            ' example, an option of "<:>" turns a tab into "<9>".
            For i = 0 To 31 'control characters in Hex 0 to 1F (31 in decimal)
                formatted_value = Replace(default_value, ":", CStr(i))
                replace_noprint_chars = Replace(replace_noprint_chars, Chr(i), formatted_value)
            Next
        Catch ex As Exception
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Sizes the combo box to its widest item text measured in its own font, plus 20, starting from
    ''' a minimum width of 5. Every item must be a ListItemObj. The Graphics object is disposed
    ''' after measuring.
    ''' </summary>
    Friend Sub Set_CMB_Width(cmb As ComboBox)
        Dim gr As Graphics
        Dim mysize As SizeF
        Dim cw As Short = 5
        gr = dbamdi.CreateGraphics
        Dim li As ListItemObj
        For Each li In cmb.Items
            mysize = gr.MeasureString(li.Value, cmb.Font)
            If mysize.Width > cw Then
                cw = mysize.Width
            End If
        Next
        gr.Dispose()
        cmb.Width = cw + 20

    End Sub
    ''' <summary>
    ''' Holds one word from split_into_words and its 1-based start position in the cleaned line.
    ''' </summary>
    Class textwords
        Public text As String
        Public startpos As Integer
    End Class
    ''' <summary>
    ''' Simple holder for two strings passed together.
    ''' </summary>
    Class twovals
        Public s1 As String
        Public s2 As String
        Public Sub New(value1 As String, value2 As String)
            s1 = value1
            s2 = value2
        End Sub

    End Class
    ''' <summary>
    ''' Simple holder for three strings passed together.
    ''' </summary>
    Class threevals
        Public s1 As String
        Public s2 As String
        Public s3 As String
        Public Sub New(value1 As String, value2 As String, value3 As String)
            s1 = value1
            s2 = value2
            s3 = value3
        End Sub

    End Class
End Module
