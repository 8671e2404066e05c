' Expands a skeleton SQL template for an admin object into finished SQL text, and checks that its
' mandatory parameters have values. adm_gen_sql_obj rewrites the text in fixed passes: first
' marker replacement, then [condition,body,alternative] blocks whose bodies are expanded by
' recursive calls, then <...> parameter tokens, then $fn(...) blocks and {...} sub-object lists.
' Last it restores protected commas and runs the closing string replacements at the outermost
' depth. The blank_parms and unchanged_parms flags are passed by reference, so a recursive call
' reports whether the text it expanded used empty or unedited parameters, and the caller's nb and
' ch blocks test these flags. check_mandatory_obj scans the same parameter collection and names
' displayed mandatory parameters left empty.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Tools

Partial Module sysadmin


    ''' <summary>
    ''' queryno limits which Q tokens resolve, and 0 means any. sqldata and colnames are read with
    ''' 1-based indexes up to sqldata_size. parentparms restricts expansion to &lt;p....&gt; tokens
    ''' and skips the bracket, $fn and {} passes. sub_gen keeps the comma placeholders, and depth
    ''' counts recursion levels.
    ''' </summary>
    Function adm_gen_sql_obj(ByRef db As AQTDatabase, ByVal skelsql As String, ByRef adm As admobj, Optional ByRef blank_parms As Boolean = False, Optional ByRef unchanged_parms As Boolean = False, _
                                    Optional ByRef queryno As Short = 0, Optional ByRef admp As admparm = Nothing, _
                                    Optional ByRef xg As Xceed.Grid.GridControl = Nothing, _
                                    Optional ByRef parentparms As Boolean = False, _
                                    Optional ByRef sub_gen As Boolean = False, Optional ByRef depth As Short = 1, _
                                    Optional ByRef sqldata() As String = Nothing, _
                                    Optional ByRef colnames() As String = Nothing, _
                                    Optional ByRef sqldata_size As Integer = 0, _
                                    Optional ByRef replace_ctl_chars As Boolean = False) As String
        ' On an error the handler shows a message, and the function returns the empty result
        ' assigned below, because the real result is assigned only as the last step.
        On Error GoTo err_handler

        Dim aq As String
        Dim sql2 As String
        Dim sql4 As String
        Dim colno As Short

        Dim fname, s_start, s_end, pno, s2, s4, parm As String
        Dim p1 As Integer

        Dim objp As admparm
        Dim objsub As admsubobj
        Dim pr, subobjparm, subobjele, subobjparm_value, flag As String
        Dim i As Short
        Dim sob2 As Short

        Dim mark As Integer
        Dim rel As Integer
        Dim nobj As Short

        Dim objr As admrelobj

        Dim wobj As admobj
        Dim rno As String

        Dim FuncName As String = "adm_gen_sql"

        ' Receives up to five comma-separated fields of a bracket block, of which fields 1 to 3
        ' are used: the condition, the body and the alternative.
        Dim sparm(5) As String

100:    blank_parms = False
102:    unchanged_parms = False

        Dim parm1, parm2 As String
        s_start = ""
        s_end = ""

104:    nobj = 0

        ' An empty template also returns this empty string.
        adm_gen_sql_obj = ""

106:    If Len(skelsql) = 0 Then

            Exit Function

        End If

108:    aq = skelsql

110:    aq = Replace(aq, "<del>", Chr(4))
112:    aq = Replace(aq, "<c>", Chr(3))

114:    aq = replace_adm_strings(aq)

        ' The <dot> qualifier separator becomes "/" for aqt_type "4" databases when the system
        ' naming option is on, and "." otherwise. With no db the marker stays in the text.
        If db IsNot Nothing Then
            If db.aqt_type = "4" And opt.as400_sys_naming_convention(db) Then
                aq = Replace(aq, "<dot>", "/")
            Else
                aq = Replace(aq, "<dot>", ".")
            End If
        End If

        Dim pre As String
        Dim lckey As String
        Dim lc As Boolean
        Dim ss As String
        Dim f_value, sq As String
        Dim qnn As Integer
        Dim qty As String

116:    If Not parentparms Then

118:        mark = InStr(aq, "[")

120:        While mark > 0

122:            p1 = findstring(aq, mark, outlen, "]", False, "", False, "", True, False)

124:            If p1 = 0 Then Exit While

126:            sql2 = Left(aq, mark - 1)

128:            parm = Mid(aq, mark + 1, p1 - mark - 1)

130:            sql4 = Mid(aq, p1 + 1)

132:            splitup_line_simple(parm, ",", 5, sparm, False, True, True, True, "", True, False, False)

134:            fname = sparm(1)

136:            s4 = removechar(sparm(2), Chr(34), False)

138:            s2 = removechar(sparm(3), Chr(34), False)

140:            f_value = adm_gen_sql_obj(db, s4, adm, blank_parms, unchanged_parms, queryno, admp, , , True, depth + 1, sqldata, colnames, sqldata_size, replace_ctl_chars)
142:            adm_check_condition_not_found = False

144:            Select Case LCase(fname)

                    ' Each call clears blank_parms on entry, so here it reflects only the
                    ' recursive expansion of this block's body. For example, [nb,"AND x =
                    ' <cust>",""] gives "" when cust is blank.
                    Case "nb"

146:                    If blank_parms Then f_value = s2
148:
                    ' Same as nb, but the alternative is used when the body referenced a parameter
                    ' that was not changed.
                    Case "ch"

150:                    If unchanged_parms Then f_value = s2
152:
                    ' Any other first field is itself expanded as a template and then tested by
                    ' adm_check_condition, and a false result selects the alternative. If that
                    ' call sets the module flag cleared above, the block is left as written and
                    ' the scan resumes just past its "[". Otherwise the spliced value is rescanned
                    ' from its start.
                    Case Else

154:                    fname = adm_gen_sql_obj(db, fname, adm, blank_parms, unchanged_parms, queryno, admp, , , True, depth + 1, sqldata, colnames, sqldata_size, replace_ctl_chars)

156:                    If Not adm_check_condition(fname) Then f_value = s2

                End Select

158:            If adm_check_condition_not_found Then

160:                qnn = mark + 1
162:
                Else

164:                aq = sql2 & f_value & sql4

166:                qnn = Len(sql2) + 1

                End If

168:            mark = InStr(qnn, aq, "[")

            End While

        End If

170:    If parentparms Then

172:        pre = "<p."

        Else

174:        pre = "<"

        End If

176:    mark = InStr(aq, pre)

178:    While mark > 0

180:        p1 = InStr(mark, aq, ">")

182:        If p1 = 0 Then Exit While

184:        If Mid(aq, p1 - 1, 1) = "\" Then

186:            aq = Left(aq, p1 - 2) + Mid(aq, p1)

188:            p1 = InStr(p1 + 1, aq, ">")

190:            If p1 = 0 Then Exit While

            End If

192:        pno = Mid(aq, mark + Len(pre), p1 - mark - Len(pre))

194:        split_two(pno, ":", s_start, s_end, True)

196:        If pno = "" Or Len(s_start) > 30 Then
198:            qnn = p1 + 1
200:            GoTo next_param
            End If

202:        sq = ""

204:        If Left(s_start, 1) = "*" Then
206:            lc = True
208:            s_start = Mid(s_start, 2)
            Else
210:            lc = False
            End If

            ' A relobj,name token, such as <relobj,orders>, is replaced by the generated SQL of
            ' the related object whose obj_name matches exactly. With no match the token falls
            ' through to the other forms.
            If s_start.StartsWith("relobj,") Then
                lckey = ""
                rno = ""
                split_two(s_start, ",", lckey, rno, True)
                For Each objr In adm.RelObjects
                    If objr.obj_name = rno Then
                        sq = objr.genned_sql
                        GoTo not_tested_yet
                    End If
                Next
            End If

212:        If Left(s_start, 1) = "Q" Then

214:            split_two(s_start, ".", parm1, parm2, True)
216:            qty = Mid(parm1, 2)

218:            If queryno = 0 Or queryno = Val(qty) Then

220:                adm_qno = qty
222:                adm_func = s_end

                    ' Q tokens take the form Qn.column[:format] and resolve only when queryno is 0
                    ' or equals n. Otherwise blank_parms is set and the token is removed. The
                    ' column is a 1-based number or a name matched without regard to case. For
                    ' example, <Q2.3> with queryno 2 and sqldata_size 5 gives sqldata(3).
                    If sqldata IsNot Nothing Then

224:                    If IsNumeric(parm2) Then

226:                        colno = Val(parm2)

228:                        If colno > 0 And colno <= sqldata_size Then

230:                            sq = sqldata(colno)

232:                            adm_colno = colno

                            Else

234:                            If dbug Then mod_trace(FuncName, "====> Parm number invalid", skelsql, colno.ToString, sqldata_size.ToString)


                            End If

                        Else

                            ' FIND COLUMN BY NAME

236:                        For rel = 1 To sqldata_size
                                ' Lookup by name needs colnames to share sqldata's 1-based
                                ' indexing.
                                If colnames IsNot Nothing Then
238:                                If AQTStrComp(colnames(rel), parm2, vbTextCompare) = 0 Then
240:                                    sq = sqldata(rel)
242:                                    adm_colno = rel

244:                                    GoTo col_found
                                    End If
                                End If
246:
                            Next

                            ' COLUMN NOT FOUND

248:                        sq = nodata

250:                        If dbug Then mod_trace(FuncName, "====> Query column not found", skelsql, parm2)

                        End If

                    Else  ' SQLDATA = nothing

                        ' With no row data the nodata marker is used, and it still passes through
                        ' the null check and format step below.
                        sq = nodata

                        If dbug Then mod_trace(FuncName, "====> sqldata passed as null", skelsql, parm2)

                    End If

' Null values become empty text before being formatted with the part after ":".
col_found:

252:                If isnullstring(sq) Then
                        sq = ""
                    End If

254:                If Len(s_end) > 0 Then
256:                    sq = adm_format_value_obj(db, sq, s_end, admp)
                    End If

                Else

258:                blank_parms = True

                End If

260:            GoTo not_tested_yet

            End If

            ' $n reads a single digit after "$", and only 1 to 6 index adm. For example, <$2:fmt>
            ' gives adm(2) formatted by fmt, while <$9> splices an "Invalid parameter" text into
            ' the SQL.
            If Left(s_start, 1) = "$" Then

262:            i = Val(Mid(s_start, 2, 1))

264:            If i > 0 And i < 7 Then

                    ' A missing entry is traced and leaves empty text.
                    If adm(i) Is Nothing Then

                        sq = ""

                        mod_trace(FuncName, "====> Error ObjParms is null", i.ToString, skelsql)

                    Else

266:                    sq = adm_format_value_obj(db, adm(i), s_end, admp)

                    End If

                Else

268:                sq = "Invalid parameter: " & s_start

                End If

                GoTo not_tested_yet

            End If

270:        If Left(s_start, 2) = "p." Then

272:            s_start = Mid(s_start, 3)

274:            wobj = adm.ParentObj

                ' A "p." prefix moves the lookup to the parent object's parameters. In parentparms
                ' mode the "<p." is already consumed, so the rest of the token matches this
                ' object's own parameters.
                If wobj Is Nothing And dbug Then mod_trace(FuncName, "====> Error parent object is null", adm.Caption, skelsql)

            Else

276:            wobj = adm

            End If

278:        If wobj Is Nothing Then

                ' With no object to search, the token is replaced by empty text. Past this point
                ' each parameter is matched by id, or by parmname when id is empty, without regard
                ' to case. A leading "*" picks Original_Value, nodata becomes empty, empty values
                ' set blank_parms, unedited ones set unchanged_parms, and UNKNOWN text is stripped
                ' after formatting.
                GoTo not_tested_yet

            End If

280:        For Each objp In wobj.Parameters
282:            pr = objp.id
284:            If pr = "" Then pr = objp.parmname
286:            If AQTStrComp(pr, s_start, vbTextCompare) = 0 Then

288:                If lc Then
290:                    sq = objp.Original_Value
                    Else
292:                    sq = objp.Value
                    End If
294:                If sq = nodata Then
296:                    sq = ""
                    End If
298:                If Trim(sq) = "" Then blank_parms = True
300:                If Not objp.changed Then unchanged_parms = True

302:                If Len(s_end) > 0 Then
304:                    sq = adm_format_value_obj(db, sq, s_end, objp)
                    End If
306:                sq = Replace(sq, UNKNOWN, "")

308:                GoTo not_tested_yet


                End If

            Next

310:        If StrComp("fullname", s_start, vbTextCompare) = 0 Then

312:            sq = wobj.fullname
314:
            Else

316:            If dbug Then mod_trace(FuncName, skelsql, "(Error: parm ==>" & s_start & "<=== not found)")

318:            nobj = nobj + 1
320:            If nobj > 10 Then
                    sq = sq
                End If
322:            qnn = p1 + 1
324:            GoTo next_param

            End If

' Reached for every resolved token. Unmatched names other than fullname skip this point and stay
' in the text.
not_tested_yet:

            ' Applies to every substituted value, including empty ones.
            If replace_ctl_chars Then sq = adm_replace_ctl_chars(sq)

326:        aq = Left(aq, mark - 1) & sq & Mid(aq, p1 + 1)

328:        qnn = mark + Len(sq)

' Scanning resumes right after the inserted value, so "<" inside a value is never parsed. For
' example, a token at position 10 replaced by "abc" resumes at 13. Empty tokens, and tokens whose
' name exceeds 30 characters, are also skipped here. A "\" before ">" is removed, and the token
' then runs to the next ">".
next_param:

330:        mark = InStr(qnn, aq, pre)

        End While


332:    If Not parentparms Then

334:        mark = InStr(aq, "$fn(")          ' replace $fn() func blocks

336:        While mark > 0

338:            p1 = findstring(aq, mark + 4, outlen, ")", True, "", False, "", False, False)

340:            If p1 = 0 Then Exit While

342:            sql2 = Left(aq, mark - 1)

344:            parm = Mid(aq, mark + 4, p1 - mark - 4)

346:            sql4 = Mid(aq, p1 + 1)

348:            sq = adm_do_function(db, parm)

350:            aq = sql2 & sq & sql4

352:            qnn = Len(sql2 & sq) + 1

354:            mark = InStr(qnn, aq, "$fn(")

            End While

356:        mark = InStr(aq, "{")          ' replace subobj variables in brackets {}

358:        While mark > 0

360:            p1 = InStr(mark, aq, "}")

362:            If p1 = 0 Then Exit While

364:            sql2 = Left(aq, mark - 1)

366:            parm = Mid(aq, mark + 1, p1 - mark - 1)

368:            sql4 = Mid(aq, p1 + 1)

370:            split_two(parm, ":", subobjparm, subobjele, False)
372:            split_two(subobjele, ":", flag, subobjparm_value, False)

374:            If flag = "" Then flag = ", "

376:            sob2 = Val(subobjparm_value)

378:            If sob2 = 0 Then sob2 = 1

380:            For Each objsub In adm.SubObjects
382:                If objsub.obj_name = subobjparm Then

                        ' check that sob2 is in range

                        If Not objsub.subobj Is Nothing Then

                            ' A requested element above the count of the sub-object's SQL list
                            ' yields empty text and sets blank_parms.
                            If sob2 > objsub.subobj.sql.Count Then

                                ss = "***Warning: subobject number out of bounds***"

                                If dbug Then
                                    mod_trace(FuncName, ss, sob2, objsub.subobj.sql.Count)
                                End If

                                ' ralmevel decides whether the warning is also shown to the user.
                                If ralmevel Then
                                    MsgBox(ss)
                                End If

                                sq = ""
                                blank_parms = True

                                GoTo subobj_done

                            End If

                        End If

384:                    sq = objsub.genned_sql(sob2)

386:                    If Trim(sq) = "" Then blank_parms = True

388:                    GoTo subobj_done

                    End If
                Next

390:            subobjele = "Error generated SQL: " & skelsql & vbCrLf & "Unable to find sub-object named " & Chr(34) & subobjparm & Chr(34)

392:            If dbug Then mod_trace(FuncName, subobjele)

394:            If ralmevel Then
                    ' An unknown sub-object name is reported, and the braces are dropped with the
                    ' inner text kept, so {cols::2} becomes cols::2.
                    MsgBox(subobjele)
                End If


                sq = parm

' The token has the layout name:separator:element. Chr(1) marks item boundaries in the generated
' list and becomes the separator, which defaults to ", ", and the element number defaults to 1.
subobj_done:

396:            sq = Replace(sq, Chr(1), flag)

398:            aq = sql2 & sq & sql4

400:            qnn = Len(sql2 & sq) + 1

402:            mark = InStr(qnn, aq, "{")

            End While

        End If


404:    If Not sub_gen Then aq = Replace(aq, Chr(3), ",")

        ' Commas written as <c> stay as Chr(3) until the outermost non-sub generation, so they
        ' survive the comma splitting of bracket fields. The closing replacements run only at
        ' depth 1, once, over the fully expanded text.
        If depth = 1 Then aq = replace_adm_strings_after(aq)

        ' Keeps the function from returning Nothing.
        If aq Is Nothing Then
            aq = ""
        End If

408:    adm_gen_sql_obj = aq

        Exit Function

410:    err_msg_simple(FuncName, Err.Description, skelsql)

        Exit Function
412:    Resume Next

err_handler:

        ' Shows the error text with Erl, and the function ends with the empty result.
        MsgBox(Err.Description & vbCrLf & "in AQT.sysadmin.adm_gen_sql_obj at line " & Erl)

    End Function

    ''' <summary>
    ''' Returns a warning naming every displayed mandatory parameter whose trimmed value is empty,
    ''' or "" when none is empty. parmno receives the 1-based position of the first such parameter,
    ''' or 0.
    ''' </summary>
    Function check_mandatory_obj(ByRef adm As admobj, ByRef parmno As Short) As String

        On Error GoTo err_handler

        Dim objp As admparm
        Dim missing As String = ""
        Dim s As String
        Dim pno As Short

        parmno = 0

        pno = 0

        check_mandatory_obj = ""

        ' With no object, the result is "" and parmno stays 0.
        If adm Is Nothing Then Exit Function

        For Each objp In adm.Parameters

            ' The position counts every parameter in collection order, including hidden and
            ' optional ones.
            pno = pno + 1

            If objp.mand And objp.is_displayed Then

                s = Trim(objp.Value)

                If s = "" And Not s = "n/a" Then

                    ' For example, with A filled and B and C blank, all three mandatory and
                    ' displayed, the names build to "B, C" and parmno is 2.
                    missing = missing & IIf(Len(missing) > 0, ", ", "") & objp.parmname

                    If parmno = 0 Then
                        parmno = pno
                    End If

                End If

            End If

        Next

        If Len(missing) > 0 Then

            check_mandatory_obj = "Warning: you must supply a value for the following parameters: " & missing

        End If

        Exit Function

err_handler:

        ' Reports the first missing position found before the error.
        err_msg_simple("check_mand", Err.Description, Str(parmno))

        Exit Function

    End Function

End Module
