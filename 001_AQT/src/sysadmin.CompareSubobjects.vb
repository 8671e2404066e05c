' Supports an object comparison with three routines: one tests a data value against a short list
' of cell-style conditions, one fills an admin object's five values from its parameter template,
' and one compares two lists of subobjects, such as columns, parameter by parameter. The
' comparison splits delimited strings into rows and values. It pairs each first-list row with a
' second-list row, either on their compare columns or by position, and builds a result delimited
' by Chr(1), Chr(2), Chr(3) and Chr(4). It stores a status and that result on the first admin
' object. When a resync is requested, it loads values into the admin objects' parameters before
' each call to adm_compare_generate_subobj_resync, so the values must be set before the call. It
' also overwrites the module-level words array and words_count.
Partial Module sysadmin

    '----------------------------------------------------------------------------------------
    Public Function adm_set_cellstyle(ByRef dataval As String, ByRef spec As String) As Boolean
        ' Returns True when dataval meets any of up to five comma-separated conditions in spec, so
        ' the conditions are ORed; empty input or a runtime error gives False. = and <> compare
        ' text ignoring case, >=, <=, > and < compare Val numbers, * tests whether dataval
        ' contains the rest, and an entry with no operator must equal dataval as a whole. For
        ' example spec ">=10,=N/A" with dataval "12" is True since Val("12") is 12, while "abc"
        ' has Val 0 and meets neither.
        Dim finished, val_in_range As Boolean
        Dim i As Short
        Dim F(5) As String
        Dim cdo, cdo2, ss, s As String
        Dim F_last As Short
        '-------------------------------------------------------------------------------------
        'test set cell style 
        '-------------------------------------------------------------------------------------
        finished = False
        val_in_range = False

        On Error GoTo err_handler

        If dataval = "" Or spec = "" Then Return finished

        If InStr(spec, ",") > 0 Then
            ' F is filled from index 1, and F_last is the number of entries, at most five.
            F_last = splitup_line_simple(spec, ",", 5, F, True, False, False, False, "", False, False, False)
        Else
            F_last = 1
            F(F_last) = spec
        End If

        For i = 1 To F_last
            ' Both the one- and two-character prefixes are taken so that >=, <= and <> are tested
            ' before > and <; otherwise ">=5" would be read as > with operand "=5", whose Val is
            ' 0.
            cdo = Left(F(i), 1)
            ss = Trim(Mid(F(i), 2))
            cdo2 = Left(F(i), 2)
            s = Trim(Mid(F(i), 3))
            ' A leading = is tested first, and no two-character operator here starts with =, so
            ' this test cannot hide one.
            If cdo = "=" Then
                'string comparison
                If StrComp(dataval, ss, vbTextCompare) = 0 Then val_in_range = True
            Else
                If cdo2 = ">=" Then
                    If Val(dataval) >= Val(s) Then val_in_range = True
                Else
                    If cdo2 = "<=" Then
                        If Val(dataval) <= Val(s) Then val_in_range = True
                    Else
                        If cdo2 = "<>" Then
                            If StrComp(dataval, s, vbTextCompare) <> 0 Then val_in_range = True
                        Else
                            If cdo = ">" Then
                                If Val(dataval) > Val(ss) Then val_in_range = True
                            Else
                                If cdo = "<" Then
                                    If Val(dataval) < Val(ss) Then val_in_range = True
                                Else
                                    If cdo = "*" Then
                                        If InStr(1, dataval, ss, vbTextCompare) > 0 Then val_in_range = True
                                    Else
                                        ' With no operator, the whole entry must equal dataval,
                                        ' ignoring case.
                                        If StrComp(dataval, F(i), vbTextCompare) = 0 Then val_in_range = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Reached only without an error; the handler below returns finished, which is still False.
        Return val_in_range

err_handler:
        Return finished
    End Function

    Public Sub adm_set_object_parms_obj(ByRef adm As admobj, ByRef creator As String, ByRef Tname As String, _
    ByRef fullname As String, _
    Optional ByRef creator_id As String = "", _
    Optional ByRef tname_id As String = "", _
    Optional ByRef sql As String = "", _
    Optional ByRef switchdb As String = "", _
    Optional ByRef tname_id2 As String = "")

        '----- set the values of the parms on the line from the query spec

        Dim i As Short
        ' Sets the five indexed values of adm from its ParmsProperty template. With no template,
        ' value 1 is creator, value 2 is Tname and the rest are blank, so fullname and the
        ' optional arguments are then ignored. Otherwise the template goes through removebrak, is
        ' split on commas into at most five parts, and each part has its placeholders replaced;
        ' for example "<schema>.<name>" becomes creator and Tname joined by a period.
        Dim parm(5) As String
        Dim s, s2 As String
        Dim n As Short
        Dim upper, skipapos, cvtpunc, addsepafterword, convert_accented_char, upper_following_periods_and_spaces As Boolean
        Dim sepaword As String

        ' A missing object leaves nothing to set.
        If adm Is Nothing Then Exit Sub
        s = adm.ParmsProperty

        If s = "" Then
            parm(1) = creator
            parm(2) = Tname
            parm(3) = "" ' fullname
            parm(4) = "" 'sql
            parm(5) = ""
        Else
            s = removebrak(s)
            s2 = ","
            ' These locals only name the flags passed to splitup_line_simple; n limits the split
            ' to the five slots of parm.
            n = 5 'mparm
            upper = True
            skipapos = True
            cvtpunc = False
            addsepafterword = False
            sepaword = ""
            convert_accented_char = False
            upper_following_periods_and_spaces = False

            splitup_line_simple(s, s2, n, parm, upper, skipapos, cvtpunc, addsepafterword, sepaword, convert_accented_char, upper_following_periods_and_spaces, False)

            For i = 1 To 5
                ' Each placeholder is closed by its own bracket, so <name> does not touch
                ' <name_id> or <name_id2>. A substituted value that itself contains a later
                ' placeholder is replaced again by the calls that follow.
                parm(i) = Replace(parm(i), "<schema>", creator)
                parm(i) = Replace(parm(i), "<name>", Tname)
                parm(i) = Replace(parm(i), "<schema_id>", creator_id)
                parm(i) = Replace(parm(i), "<name_id>", tname_id)
                parm(i) = Replace(parm(i), "<fullname>", fullname)
                parm(i) = Replace(parm(i), "<sql>", sql)
                parm(i) = Replace(parm(i), "<dbs>", switchdb)
                parm(i) = Replace(parm(i), "<name_id2>", tname_id2)
            Next
        End If

        ' All five slots are written, so blank entries overwrite any earlier values in adm.
        For i = 1 To 5
            adm(i) = parm(i)
        Next

    End Sub
    '--------------------------------------------------------------------------------------------------
    Public Function adm_compare_subobj_obj(ByRef db0 As AQTDatabase, ByRef db1 As AQTDatabase, _
            ByRef admsub As admobj, ByRef admsub2 As admobj, _
            ByRef objval As String, ByRef objval2 As String, _
            ByRef objname As String, ByRef compare_by_name As Boolean, ByRef ignore_case As Boolean, _
            ByVal objcomp As aqtobjcomp) As String
        'this is to compare the parameters of a column or view object
        'return value is marked "ok" or "notok"

        'objcomp contains the settings for the comparison

        'the subobjects in schema1 are matched against the subobjects in schema2
        'on their compare columns. The objects that match are then compared one parm at a time.

        'where there is a difference it is marked as different
        'if generating a sync script then script is created

        'then a second pass is made over the objects in schema2 that had no match in schema1

        Dim thisp, p2 As admparm
        Dim i, icol, compj As Short
        ' Val is declared here as a string, so inside this function it names the first-list value
        ' and hides the Val conversion function.
        Dim Val, val2, parmname, allparms, tname2, tagvalue As String
        Dim match As Short
        Dim compareok, isok, compare_column_type_ok As Boolean
        Dim changes, willdiff As String
        Dim isdifferent() As Boolean
        Dim matchfound, compare_columns_by_type As Boolean
        '--------------------------------
        Dim subobj2tot, sub1lastI As Short
        ' Column numbers of the compare ("c") parameters of each side, held at indices 1 to 5.
        Dim sub1cols(5), sub2cols(5) As Short
        Dim sub1totcols, sub2totcols As Short
        Dim nparms, ncols As Short
        Const maxsub As Integer = 500
        Const maxparm As Integer = 30
        ' sub2arr holds the raw second-list rows. parm1 is reused for the split values of each
        ' row, first for the second list and then for each first-list row.
        Dim sub2arr(maxsub) As String
        Dim parm1(maxparm) As String
        Dim sub1colcnt, sub2colcnt As Short
        ' Despite its name, sub1Arr holds the second list's values, indexed by row and column
        ' number.
        Dim sub1Arr(,) As String
        Dim willlogdiff, matchstatus, tag_uid, vallist, val2list, outobj As String
        Dim objcol As Boolean
        Dim objtype As String
        Dim len1_missing, scale1_missing As Boolean
        '-----------------------------------------------------------------

        On Error GoTo prob

        ' Set before any work, so the error handler, which assigns no result, leaves the function
        ' returning an empty string.
        adm_compare_subobj_obj = ""
        outobj = ""
        ReDim sub1Arr(1, 1)
        ReDim isdifferent(1)

        sub1totcols = admsub.Parameters.Count
        sub2totcols = admsub2.Parameters.Count

        objtype = LCase(Left(admsub.title, 3))
        ' Column and view subobjects are recognised from the first three letters of the title.
        ' They get the type, length and scale rules below, and their "c" parameters are compared
        ' as values.
        objcol = objtype = "col" Or objtype = "vie"

        'Find out if this is a column object with the compare columns matching by name
        compare_columns_by_type = True
        ' With compare_columns_by_type False, rows are paired by position instead of by their
        ' compare-column values.
        If objcol And Not compare_by_name Then compare_columns_by_type = False

        'collect the compare columns of both subobjects
        sub1colcnt = 0
        For i = 1 To sub1totcols
            thisp = admsub.Parameters(i)
            If thisp.Do_Compare = "c" Then
                sub1colcnt = sub1colcnt + 1
                sub1cols(sub1colcnt) = i
            End If
        Next
        sub2colcnt = 0
        For i = 1 To sub2totcols
            thisp = admsub2.Parameters(i)
            If thisp.Do_Compare = "c" Then
                sub2colcnt = sub2colcnt + 1
                sub2cols(sub2colcnt) = i
            End If
        Next
        ' Without any "c" parameter, the first parameter of each side becomes the key; for admsub
        ' that parameter is also marked "c".
        If sub1colcnt = 0 Then
            sub1colcnt = 1
            sub1cols(1) = 1
            thisp = admsub.Parameters(1)
            thisp.Do_Compare = "c"
        End If
        If sub2colcnt = 0 Then
            sub2colcnt = 1
            sub2cols(1) = 1
        End If

        'generate array from sub1 obj data
        words_count = splitup_line_simple(objval, Chr(4), 500, words, True, False, False, False, "", False, False, False)
        'copy sub 2
        subobj2tot = splitup_line_simple(objval2, Chr(4), 500, sub2arr, True, False, False, False, "", False, False, False)
        ' sub1lastI is only used to pick the Compare_OK status at the end.
        sub1lastI = maxI(words_count, subobj2tot)
        ' isdifferent becomes True for each second-list row that pass 1 pairs with a first-list
        ' row; rows still False are reported in pass 2.
        If subobj2tot > 0 Then
            ReDim isdifferent(subobj2tot)
        End If

        For i = 1 To subobj2tot
            nparms = splitup_line_simple(sub2arr(i), Chr(3), sub2totcols, parm1, True, True, False, False, "", False, False, False)
            ' Sized once, on the first row, to subobj2tot rows by sub2totcols columns; with no
            ' second-list rows it keeps its initial 1 by 1 size.
            If i = 1 Then ReDim sub1Arr(subobj2tot, sub2totcols)
            For icol = 1 To sub2totcols
                sub1Arr(i, icol) = parm1(icol)
            Next
        Next

        compareok = True
        allparms = ""
        changes = ""

        'pass 1 over the object looking for matches in sub1 and sub2

        For i = 1 To words_count
            tagvalue = ""
            willdiff = "ok"
            tname2 = ""
            vallist = ""
            val2list = ""
            If i <= words_count Then
                'get the column data for sub1
                ncols = splitup_line_simple(words(i), Chr(3), sub1totcols, parm1, True, True, False, False, "", False, False, False)
            End If
            ' Key matching takes the first second-list row whose compare columns all equal this
            ' row's, ignoring case. The nth compare column of one side is paired with the nth of
            ' the other, and sub1colcnt columns are checked; for example key "ID" against "id" in
            ' row 3 sets match to 3.
            match = 0
            If compare_columns_by_type Then
                For icol = 1 To subobj2tot
                    'compare the compare cols of sub 1 with each object in sub2
                    matchfound = True
                    For compj = 1 To sub1colcnt
                        If StrComp(parm1(sub1cols(compj)), sub1Arr(icol, sub2cols(compj)), vbTextCompare) <> 0 Then
                            'this sub obj does not match
                            matchfound = False
                            Exit For
                        End If
                    Next

                    If matchfound Then
                        'got a match
                        match = icol
                        ' Several first-list rows may mark the same second-list row; only rows
                        ' never marked reach pass 2.
                        isdifferent(icol) = True
                        Exit For
                    End If
                Next
            Else
                ' Positional pairing uses row i of both lists; there is no partner when the second
                ' list is shorter.
                match = i
                If i <= subobj2tot Then isdifferent(i) = True
            End If
            ' Zero means the row has no partner in the second list.
            If match > subobj2tot Then match = 0

            'resync copies values from 1 to 2 or from 2 to 1
            If objcomp.gen_resync Then
                ' Loads this first-list row into admsub's parameters before any script is
                ' generated from them.
                admsub.SetParmValues(parm1)
                ' With no partner, resync from schema 1 passes "d" for admsub on db0. Otherwise
                ' admsub's values are copied through compare_to_parmno into admsub2, and "c" is
                ' generated on db1.
                If match = 0 Then
                    If objcomp.resync_schema1 Then
                        'for resync from schema 1 to schema 2, called for each object in sub1
                        adm_compare_generate_subobj_resync(objcomp, "d", db0, admsub, objcomp.resync_file_actual, Nothing, "", "")
                    Else
                        For Each thisp In admsub.Parameters
                            compj = thisp.compare_to_parmno
                            p2 = admsub2.GetParm(compj)
                            If Not p2 Is Nothing Then p2.Value = thisp.Value
                        Next
                        'for resync from schema 2 to schema 1
                        adm_compare_generate_subobj_resync(objcomp, "c", db1, admsub2, objcomp.resync_file_actual, Nothing, "", "")
                    End If
                End If
                ' With a partner, resync from schema 1 loads the second-list row into admsub, and
                ' otherwise admsub2 takes admsub's values; the per-parameter calls below then
                ' generate each difference.
                If match > 0 Then
                    If objcomp.resync_schema1 Then
                        For Each thisp In admsub.Parameters
                            compj = thisp.compare_to_parmno
                            p2 = admsub2.GetParm(compj)
                            If Not p2 Is Nothing Then thisp.Value = sub1Arr(match, compj)
                        Next
                    Else
                        For Each thisp In admsub.Parameters
                            compj = thisp.compare_to_parmno
                            p2 = admsub2.GetParm(compj)
                            If Not p2 Is Nothing Then p2.Value = thisp.Value
                        Next
                    End If
                End If
            End If

            ' Reset for each row. The "type" case passes them to compare_column_type, and the
            ' length and scale cases read them later in the same row; while a flag is True that
            ' value is compared directly, otherwise it is logged as Not compared.
            len1_missing = True
            scale1_missing = True
            icol = 0

            ' icol counts parameters in order and indexes the first-list values, so parameter
            ' order must follow the column order of each first-list row; compj indexes the second
            ' list.
            For Each thisp In admsub.Parameters
                p2 = admsub2.GetParm(thisp.compare_to_parmno)
                icol = icol + 1
                parmname = thisp.parmname
                'compj is the col in sub2
                compj = thisp.compare_to_parmno
                ' Parameters without a counterpart (compare_to_parmno 0) or marked "h" add nothing
                ' to the row's record.
                If compj = 0 Then
                    GoTo NextP
                End If
                If thisp.Do_Compare = "h" Then
                    GoTo NextP
                Else
                    Val = parm1(icol)
                    If match > 0 Then
                        val2 = sub1Arr(match, compj)
                    Else
                        val2 = ""
                    End If
                    ' Only "y" parameters, and "c" parameters of column or view objects, are
                    ' compared; the others are recorded as Not compared with an empty log flag.
                    If Not (thisp.Do_Compare = "y" Or (thisp.Do_Compare = "c" And objcol)) Then

                        willlogdiff = ""
                        matchstatus = "Not compared"
                    Else
                        'this compare parameter, c or y

                        If match = 0 Then
                            ' An unpaired first-list row is marked notok on each compared
                            ' parameter, and tname2 holds the Not in text.
                            willlogdiff = "notok"
                            willdiff = "notok"
                            matchstatus = "Not in " & objname & "2"
                            tname2 = matchstatus

                        Else
                            compare_column_type_ok = False
                            If objcol Then
                                'compare columns by type
                                isok = True

                                'special treatment for length, scale, type
                                Select Case LCase(parmname)
                                    Case "type"
                                        isok = compare_column_type(db0, db1, db0.db_group, db1.db_group, Val, val2, _
                                            len1_missing, scale1_missing)

                                    Case "length", "len"
                                        If len1_missing Then
                                            isok = StrComp(Val, val2, vbTextCompare) = 0
                                        Else
                                            compare_column_type_ok = True
                                        End If

                                    Case "scale"
                                        '0 and blank are the same
                                        If scale1_missing Then
                                            ' For example scale "0" against "" counts as equal,
                                            ' while "2" against "" is a difference.
                                            isok = StrComp(IIf(Val = "0", "", Val), IIf(val2 = "0", "", val2), vbTextCompare) = 0
                                        Else
                                            compare_column_type_ok = True
                                        End If

                                    Case Else
                                        ' For columns and views, all other parameters are compared
                                        ' ignoring case, whatever ignore_case says.
                                        isok = StrComp(Val, val2, vbTextCompare) = 0
                                End Select


                            Else
                                If ignore_case Then
                                    isok = StrComp(Val, val2, vbTextCompare) = 0
                                Else
                                    isok = Val = val2
                                End If
                            End If


                            If isok Then
                                'these are the same
                                If compare_column_type_ok Then
                                    willlogdiff = ""
                                    matchstatus = "Not compared"
                                Else
                                    willlogdiff = "ok"
                                    matchstatus = "Matching entry"
                                End If

                            Else
                                'these are different
                                willlogdiff = "notok"
                                matchstatus = "Different entry"
                                willdiff = "notok"
                                ' tname2 collects the names of differing parameters, e.g. "length,
                                ' nulls".
                                tname2 = tname2 & IIf(tname2 = "", "", ", ") & thisp.parmname

                                ' From schema 1, action "a" uses admsub on db0 with the values in
                                ' the order Val, val2. From schema 2 it uses admsub2 on db1 with
                                ' the values swapped, and is skipped when admsub2 lacks the
                                ' parameter.
                                If objcomp.gen_resync And match > 0 Then
                                    If objcomp.resync_schema1 Then
                                        'for ResyncFile 1 to 2, called for each object in sub1
                                        adm_compare_generate_subobj_resync(objcomp, "a", db0, admsub, objcomp.resync_file_actual, thisp, Val, val2)
                                    Else
                                        If Not p2 Is Nothing Then
                                            'For resync from db2 to db1 generate the command from the object in db2
                                            adm_compare_generate_subobj_resync(objcomp, "a", db1, admsub2, objcomp.resync_file_actual, p2, val2, Val)
                                        End If
                                    End If
                                End If ' gen_resync
                            End If
                        End If

                    End If
                End If

                ' Each parameter adds five fields, each ended by Chr(4), and the entry is closed
                ' by Chr(3): name, first value, second value, status and log flag.
                tagvalue = tagvalue & parmname & Chr(4) & Val & Chr(4) & val2 & Chr(4) & matchstatus & Chr(4) & willlogdiff & Chr(4) & Chr(3)
                ' vallist and val2list hold the row's key values joined by commas and identify the
                ' row in the result.
                If thisp.Do_Compare = "c" Then
                    vallist = concat(vallist, Val, ",")
                    val2list = concat(val2list, val2, ",")
                End If
NextP:
            Next

            'tag value contains a line of info in one object col field
            tag_uid = willdiff & Chr(2) & tname2 & Chr(2) & vallist & Chr(2) & val2list & Chr(2) & tagvalue

            ' Each row record is willdiff, tname2, both key lists and the parameter fields,
            ' separated by Chr(2) and ended by Chr(1).
            outobj = outobj & tag_uid & Chr(1)
            ' changes gathers the first-list keys of each differing row, each followed by a comma.
            If willdiff <> "ok" Then
                changes = changes & vallist & ","
                compareok = False
            End If
        Next

        'print anything in db1 but not in db0 for compared fields

        vallist = ""
        ' Val and vallist stay empty in pass 2 because these rows exist only in the second list.
        Val = ""
        For i = 1 To subobj2tot
            tagvalue = ""
            willdiff = "ok"
            tname2 = ""
            val2list = ""
            ' Any second-list row left unpaired makes the whole comparison notok, even if no "y"
            ' parameter flags the row itself.
            If Not isdifferent(i) Then
                'not given a match in the first pass so display unmatched for compare cols
                compareok = False
                ' Parameters are read by index from admsub, and their values come from this
                ' second-list row through compare_to_parmno.
                For icol = 1 To sub1totcols
                    thisp = admsub.Parameters(icol)
                    parmname = thisp.parmname
                    compj = thisp.compare_to_parmno
                    If compj = 0 Then
                        GoTo NextP2
                    End If
                    If thisp.Do_Compare = "h" Then
                        GoTo NextP2
                    End If
                    val2 = sub1Arr(i, compj)

                    ' Only "y" parameters are flagged here; "c" and other values are recorded as
                    ' Not compared.
                    If thisp.Do_Compare = "y" Then
                        willlogdiff = "notok"
                        willdiff = "notok"
                        matchstatus = "Not in " & objname & "1"
                        tname2 = matchstatus
                    Else
                        willlogdiff = ""
                        matchstatus = "Not compared"
                    End If

                    tagvalue = tagvalue & parmname & Chr(4) & Val & Chr(4) & val2 & Chr(4) & matchstatus & Chr(4) & willlogdiff & Chr(4) & Chr(3)

                    If thisp.Do_Compare = "c" Then
                        val2list = concat(val2list, val2, ",")
                    End If
NextP2:
                Next

                ' Resync copies this second-list row into admsub and generates "c" on db0 for
                ' schema 1. Otherwise it copies the row into admsub2 and generates "d" on db1.
                If objcomp.gen_resync Then
                    icol = 0
                    For Each thisp In admsub.Parameters
                        icol = icol + 1
                        compj = thisp.compare_to_parmno
                        p2 = admsub2.GetParm(compj)
                        If objcomp.resync_schema1 Then
                            thisp.Value = sub1Arr(i, compj)
                        Else
                            If Not p2 Is Nothing Then
                                p2.Value = sub1Arr(i, compj)
                            End If
                        End If
                    Next


                    If objcomp.resync_schema1 Then
                        'for resync from schema 1 to schema 2
                        adm_compare_generate_subobj_resync(objcomp, "c", db0, admsub, objcomp.resync_file_actual, Nothing, "", "")
                    Else
                        'for resync from schema 2 to schema 1, for each object in sub 2 that has no
                        'sub1 object
                        adm_compare_generate_subobj_resync(objcomp, "d", db1, admsub2, objcomp.resync_file_actual, Nothing, "", "")
                    End If
                End If
                tag_uid = willdiff & Chr(2) & tname2 & Chr(2) & vallist & Chr(2) & val2list & Chr(2) & tagvalue
                outobj = outobj & tag_uid & Chr(1)
                ' The row's second-list keys are added to changes.
                changes = changes & val2list & ","
            End If
        Next

        ' The result starts with a header of the overall status and allparms, which stays empty,
        ' followed by the row records; one matching row gives "ok", Chr(2), Chr(2), Chr(1), then
        ' that row's record.
        outobj = IIf(compareok, "ok", "notok") & Chr(2) & allparms & Chr(2) & Chr(1) & outobj

        'Create compare file log line

        If sub1lastI = 0 Then
            ' Compare_OK is 2 when sub1lastI is zero, otherwise 1 for ok and 0 for notok;
            ' Compare_Result is changes, then Chr(1), then the full result.
            admsub.Compare_OK = 2
        Else
            admsub.Compare_OK = IIf(compareok, 1, 0)
        End If
        admsub.Compare_Result = changes & Chr(1) & outobj

        Return outobj

prob:
        ' After reporting the error, the function returns the empty string set at the start.
        err_msg_simple("adm_compare_subobj", Err.Description, "")
    End Function

End Module
